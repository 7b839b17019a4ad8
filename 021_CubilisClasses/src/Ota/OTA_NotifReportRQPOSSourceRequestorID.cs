using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// The hotel account (ID and MessagePassword) the message is sent for.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_NotifReportRQPOSSourceRequestorID
    {
        [XmlAttribute]
        public string Type { get; set; }
        [XmlAttribute]
        public string ID { get; set; }
        [XmlAttribute]
        public string MessagePassword { get; set; }
    }
}
