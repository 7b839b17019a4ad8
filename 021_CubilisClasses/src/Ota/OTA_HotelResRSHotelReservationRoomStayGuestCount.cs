/*
 * Count is an attribute read as text, so the number of guests needs parsing before any arithmetic.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Number of guests.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRSHotelReservationRoomStayGuestCount
    {
        [XmlAttribute]
        public string Count { get; set; }
    }
}
