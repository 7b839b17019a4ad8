using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Rooms and rate plans of the hotel; Success is empty (not null) when the call succeeded.
    /// </summary>
    [XmlRoot(Namespace = "http://www.opentravel.org/OTA/2003/05", IsNullable = false)]
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelRoomListRS
    {
        [XmlElement]
        public string Success { get; set; }
        [XmlArrayItem("HotelRoomList", IsNullable = false)]
        public OTA_HotelRoomListRSHotelRoomList[] HotelRoomLists { get; set; }
    }
}
