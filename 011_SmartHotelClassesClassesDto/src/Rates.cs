/*
 * Holds Rate entries repeated directly under a Rates element.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Rates")]
    public class Rates
    {
        /// <summary>
        /// Starts empty so rates can be appended without a null check.
        /// </summary>
        public Rates()
        {
            Rate = new List<Rate>();
        }
        [XmlElement(ElementName = "Rate")]
        public List<Rate> Rate { get; set; }
    }
}
