/*
 * Start and End are attributes kept as raw strings; they are not parsed into dates here, so their
 * format passes through unchanged.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Arrival (Start) and departure (End).
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRSHotelReservationResGlobalInfoTimeSpan
    {
        [XmlAttribute]
        public string Start { get; set; }
        [XmlAttribute]
        public string End { get; set; }
    }
}
