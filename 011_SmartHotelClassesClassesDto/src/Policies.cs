/*
 * Maps a Policies element whose Policy children repeat directly under it. The list has no default
 * and starts null.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Policies")]
    public class Policies
    {
        [XmlElement(ElementName = "Policy")]
        public List<Policy> Policy { get; set; }
    }
}
