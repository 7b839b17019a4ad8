using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    /// <summary>
    /// One booked room: type, period, rates, guest counts and the guests in it; Total holds the amounts.
    /// </summary>
    [XmlRoot(ElementName = "RoomStay")]
    public class RoomStay
    {
        [XmlElement(ElementName = "RoomTypes")]
        public RoomTypes RoomTypes { get; set; }
        [XmlElement(ElementName = "RoomRates")]
        public RoomRates RoomRates { get; set; }
        [XmlElement(ElementName = "GuestCounts")]
        public GuestCounts GuestCounts { get; set; }
        [XmlElement(ElementName = "TimeSpan")]
        public DateTimeSpan TimeSpan { get; set; }
        [XmlElement(ElementName = "Total")]
        public Base Total { get; set; }
        [XmlElement(ElementName = "ResGuestRPHs")]
        public ResGuestRPHs ResGuestRPHs { get; set; }
    }
}
