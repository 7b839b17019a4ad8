/*
 * RoomID is an attribute; RoomDescription elements repeat without a wrapper and become an array,
 * with the room name in their Name attributes.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// The room.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRSHotelReservationRoomStayRoomType
    {
        [XmlAttribute]
        public string RoomID { get; set; }
        [XmlElement("RoomDescription")]
        public OTA_HotelResRSHotelReservationRoomStayRoomTypeRoomDescription[] RoomDescription { get; set; }
    }
}
