using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// PurgeDate (yyyy-MM-dd) limits the answer to reservations from that date.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRQHotelReservationsHotelReservation
    {
        [XmlAttribute]
        public string PurgeDate { get; set; }
    }
}
