/*
 * Holds the Service elements of a SmartHOTEL message as one list.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Services")]
    public class Services
    {
        public Services()
        {
            // Deserializing a message with no Service element leaves this empty list rather than
            // null.
            Service = new List<Service>();
        }

        [XmlElement(ElementName = "Service")]
        public List<Service> Service { get; set; }
    }
}
