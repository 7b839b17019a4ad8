/*
 * Serves as one level of the OTA_NotifReportRQ tree that XmlSerializer writes, holding only the
 * hotel report element.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Report details.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_NotifReportRQNotifDetails
    {
        [XmlElement]
        public OTA_NotifReportRQNotifDetailsHotelNotifReport HotelNotifReport { get; set; }
    }
}
