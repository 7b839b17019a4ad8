/*
 * Serves as a wrapper level of the notification report holding a single HotelReservation, so every
 * acknowledged ID goes into that one reservation's ResGlobalInfo.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Reported reservations.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_NotifReportRQNotifDetailsHotelNotifReportHotelReservations
    {
        [XmlElement]
        public OTA_NotifReportRQNotifDetailsHotelNotifReportHotelReservationsHotelReservation HotelReservation { get; set; }
    }
}
