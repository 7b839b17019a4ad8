/*
 * Groups GuestCount entries, each a direct repeated child element, together with an isPerRoom
 * attribute.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "GuestCounts")]
    public class GuestCounts
    {
        /// <summary>
        /// Starts empty so guest counts can be added directly.
        /// </summary>
        public GuestCounts()
        {
            GuestCount = new List<GuestCount>();
        }
        [XmlElement(ElementName = "GuestCount")]
        public List<GuestCount> GuestCount { get; set; }
        /// <summary>
        /// The XML attribute name is lower-camel isPerRoom while the property is IsPerRoom; the
        /// binding depends on this exact attribute name.
        /// </summary>
        [XmlAttribute(AttributeName = "isPerRoom")]
        public string IsPerRoom { get; set; }
    }
}
