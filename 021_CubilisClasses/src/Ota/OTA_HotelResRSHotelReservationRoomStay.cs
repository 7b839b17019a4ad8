using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// One booked room: its nights (one rate plan entry per night), room, total, guests and remarks.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRSHotelReservationRoomStay
    {
        [XmlArrayItem("RoomType", IsNullable = false)]
        public OTA_HotelResRSHotelReservationRoomStayRoomType[] RoomTypes { get; set; }
        [XmlArrayItem("RatePlan", IsNullable = false)]
        public OTA_HotelResRSHotelReservationRoomStayRatePlan[] RatePlans { get; set; }
        [XmlArrayItem("GuestCount", IsNullable = false)]
        public OTA_HotelResRSHotelReservationRoomStayGuestCount[] GuestCounts { get; set; }
        [XmlElement("Total")]
        public OTA_HotelResRSTotal[] Total { get; set; }
        [XmlArrayItem("Comment", IsNullable = false)]
        public OTA_HotelResRSComment[] Comments { get; set; }
    }
}
