/*
 * Holds one acknowledged reservation, written as a HotelReservationID element whose ResID_Value
 * attribute carries the reservation number.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// One received reservation.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_NotifReportRQNotifDetailsHotelNotifReportHotelReservationsHotelReservationResGlobalInfoHotelReservationID
    {
        [XmlAttribute]
        public string ResID_Value { get; set; }
    }
}
