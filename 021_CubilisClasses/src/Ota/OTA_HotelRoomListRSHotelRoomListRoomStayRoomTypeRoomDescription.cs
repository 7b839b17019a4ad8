/*
 * Binds the RoomDescription element of a room type, whose Name attribute carries the room's name.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Room name.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelRoomListRSHotelRoomListRoomStayRoomTypeRoomDescription
    {
        [XmlAttribute]
        public string Name { get; set; }
    }
}
