/*
 * Serves as a wrapper level of the OTA_NotifReportRQ tree, between NotifDetails and
 * HotelReservations, holding nothing but that child element.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Hotel report.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_NotifReportRQNotifDetailsHotelNotifReport
    {
        [XmlElement]
        public OTA_NotifReportRQNotifDetailsHotelNotifReportHotelReservations HotelReservations { get; set; }
    }
}
