using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Minimum or maximum stay rule (MinMaxMessageType SetMinLOS/SetMaxLOS, Time in nights).
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay
    {
        [XmlAttribute]
        public string MinMaxMessageType { get; set; }
        [XmlAttribute]
        public string Time { get; set; }
    }
}
