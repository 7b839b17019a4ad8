using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Point of sale: who sends the message.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelRoomListRQPOS
    {
        [XmlElement]
        public OTA_HotelRoomListRQPOSSource Source { get; set; }
    }
}
