using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Rooms and the rate plans they are sold with.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelRoomListRSHotelRoomListRoomStay
    {
        [XmlArrayItem("RoomType", IsNullable = false)]
        public OTA_HotelRoomListRSHotelRoomListRoomStayRoomType[] RoomTypes { get; set; }
        [XmlArrayItem("RatePlan", IsNullable = false)]
        public OTA_HotelRoomListRSHotelRoomListRoomStayRatePlan[] RatePlans { get; set; }
    }
}
