using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Point of sale: who sends the message.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelAvailNotifRQPOS
    {
        [XmlElement]
        public OTA_HotelAvailNotifRQPOSSource Source { get; set; }
    }
}
