using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// A room (RoomID is the InvCode of availability messages).
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelRoomListRSHotelRoomListRoomStayRoomType
    {
        [XmlAttribute]
        public string RoomID { get; set; }
        [XmlElement]
        public OTA_HotelRoomListRSHotelRoomListRoomStayRoomTypeRoomDescription RoomDescription { get; set; }
    }
}
