/*
 * Serialised as the root element of the reservation request, with a Version attribute, the POS
 * sender and the reservation selections.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Asks Cubilis for reservations.
    /// </summary>
    [XmlRoot(Namespace = "http://www.opentravel.org/OTA/2003/05", IsNullable = false)]
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRQ
    {
        [XmlAttribute]
        public string Version { get; set; }
        [XmlElement]
        public OTA_HotelResRQPOS POS { get; set; }
        /// <summary>
        /// XmlElement on an array writes each item as its own HotelReservations element, with no
        /// wrapper around them.
        /// </summary>
        [XmlElement("HotelReservations")]
        public OTA_HotelResRQHotelReservations[] HotelReservations { get; set; }
    }
}
