/*
 * Wraps one HotelReservation element, whose PurgeDate narrows the request; the request may hold
 * several of these side by side.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Reservation selection.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRQHotelReservations
    {
        [XmlElement]
        public OTA_HotelResRQHotelReservationsHotelReservation HotelReservation { get; set; }
    }
}
