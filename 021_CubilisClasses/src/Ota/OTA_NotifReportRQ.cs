using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Confirms to Cubilis that reservations were received.
    /// </summary>
    [XmlRoot(Namespace = "http://www.opentravel.org/OTA/2003/05", IsNullable = false)]
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_NotifReportRQ
    {
        [XmlElement]
        public OTA_NotifReportRQNotifDetails NotifDetails { get; set; }
    }
}
