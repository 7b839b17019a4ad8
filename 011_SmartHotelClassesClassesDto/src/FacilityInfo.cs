using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    /// <summary>
    /// SendGuestRooms = 1 asks for the guest rooms in the reply.
    /// </summary>
    [XmlRoot(ElementName = "FacilityInfo")]
    public class FacilityInfo
    {
        [XmlAttribute(AttributeName = "SendGuestRooms")]
        public int SendGuestRooms { get; set; }
        [XmlElement(ElementName = "GuestRooms")]
        public GuestRooms GuestRooms { get; set; }
        [XmlElement(ElementName = "RatePlans")]
        public RatePlans RatePlans { get; set; }
    }
}
