/*
 * Each HotelRoomList holds a wrapped list: a RoomStays element with RoomStay children, each
 * listing rooms and rate plans.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// One room list.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelRoomListRSHotelRoomList
    {
        [XmlArrayItem("RoomStay", IsNullable = false)]
        public OTA_HotelRoomListRSHotelRoomListRoomStay[] RoomStays { get; set; }
    }
}
