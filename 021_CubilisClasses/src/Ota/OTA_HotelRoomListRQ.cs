using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Asks Cubilis for the rooms and rate plans of the hotel.
    /// </summary>
    [XmlRoot(Namespace = "http://www.opentravel.org/OTA/2003/05", IsNullable = false)]
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelRoomListRQ
    {
        [XmlAttribute]
        public string Version { get; set; }
        [XmlElement]
        public OTA_HotelRoomListRQPOS POS { get; set; }
        [XmlElement("HotelRoomLists")]
        public OTA_HotelRoomListRQHotelRoomLists[] HotelRoomLists { get; set; }
    }
}
