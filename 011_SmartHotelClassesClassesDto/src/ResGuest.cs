/*
 * Maps one ResGuest element: the ResGuestRPH attribute a RoomStay refers to, and the guest's
 * Profiles.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "ResGuest")]
    public class ResGuest
    {
        [XmlAttribute(AttributeName = "ResGuestRPH")]
        public string ResGuestRPH { get; set; }
        [XmlElement(ElementName = "Profiles")]
        public Profiles Profiles { get; set; }
    }
}
