/*
 * Maps a Profile element that wraps one Customer, with ProfileType and CreatorID read as attribute
 * strings.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Profile")]
    public class Profile
    {
        [XmlElement(ElementName = "Customer")]
        public Customer Customer { get; set; }
        [XmlAttribute(AttributeName = "ProfileType")]
        public string ProfileType { get; set; }
        [XmlAttribute(AttributeName = "CreatorID")]
        public string CreatorID { get; set; }
    }
}
