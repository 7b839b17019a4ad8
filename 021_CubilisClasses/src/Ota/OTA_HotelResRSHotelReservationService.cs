/*
 * Each Service item in the reservation's Services list holds a single ServiceDetails element with
 * the extra's comments and totals.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// A booked extra.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRSHotelReservationService
    {
        [XmlElement]
        public OTA_HotelResRSHotelReservationServiceServiceDetails ServiceDetails { get; set; }
    }
}
