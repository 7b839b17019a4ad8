/*
 * Batch of AvailStatusMessage entries for one hotel; the list starts empty and serializes as
 * repeated children.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "AvailStatusMessages")]
    public class AvailStatusMessages
    {
        public AvailStatusMessages()
        {
            AvailStatusMessage = new List<AvailStatusMessage>();
            // Starting at an empty string rather than null means the HotelCode attribute is still
            // written, with an empty value, if never assigned.
            HotelCode = string.Empty;
        }
        [XmlElement(ElementName = "AvailStatusMessage")]
        public List<AvailStatusMessage> AvailStatusMessage { get; set; }
        [XmlAttribute(AttributeName = "HotelCode")]
        public string HotelCode { get; set; }
    }

}
