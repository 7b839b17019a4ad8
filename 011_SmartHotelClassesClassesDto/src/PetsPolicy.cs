/*
 * Maps a PetsPolicy element whose Description children repeat directly under it.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "PetsPolicy")]
    public class PetsPolicy
    {
        /// <summary>
        /// No constructor fills this list, so it is null on a new instance.
        /// </summary>
        [XmlElement(ElementName = "Description")]
        public List<Description> Description { get; set; }
    }
}
