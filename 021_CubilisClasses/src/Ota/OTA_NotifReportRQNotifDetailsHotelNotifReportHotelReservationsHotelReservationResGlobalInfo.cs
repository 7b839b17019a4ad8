/*
 * Lists the reservations being acknowledged to Cubilis.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// IDs of the received reservations.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_NotifReportRQNotifDetailsHotelNotifReportHotelReservationsHotelReservationResGlobalInfo
    {
        /// <summary>
        /// XmlArrayItem makes the array a HotelReservationIDs element with one HotelReservationID
        /// child per entry, and IsNullable = false means no nil element is written for a null
        /// entry.
        /// </summary>
        [XmlArrayItem("HotelReservationID", IsNullable = false)]
        public OTA_NotifReportRQNotifDetailsHotelNotifReportHotelReservationsHotelReservationResGlobalInfoHotelReservationID[] HotelReservationIDs { get; set; }
    }
}
