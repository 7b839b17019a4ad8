/*
 * Maps a PolicyInfo element. Check-in time, check-out time and Name come as attribute strings, and
 * a Description child holds the text.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "PolicyInfo")]
    public class PolicyInfo
    {
        /// <summary>
        /// Times are kept as written, not parsed.
        /// </summary>
        [XmlAttribute(AttributeName = "CheckInTime")]
        public string CheckInTime { get; set; }
        [XmlAttribute(AttributeName = "CheckOutTime")]
        public string CheckOutTime { get; set; }
        [XmlElement(ElementName = "Description")]
        public Description Description { get; set; }
        [XmlAttribute(AttributeName = "Name")]
        public string Name { get; set; }
    }
}
