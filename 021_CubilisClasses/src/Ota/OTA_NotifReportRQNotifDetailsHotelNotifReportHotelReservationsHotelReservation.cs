/*
 * Pairs the sender block (POS) with the block that lists the acknowledged reservation IDs, and
 * XmlSerializer writes both as child elements in the OTA namespace.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// The reported reservations with the sender.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_NotifReportRQNotifDetailsHotelNotifReportHotelReservationsHotelReservation
    {
        [XmlElement]
        public OTA_NotifReportRQPOS POS { get; set; }
        [XmlElement]
        public OTA_NotifReportRQNotifDetailsHotelNotifReportHotelReservationsHotelReservationResGlobalInfo ResGlobalInfo { get; set; }
    }
}
