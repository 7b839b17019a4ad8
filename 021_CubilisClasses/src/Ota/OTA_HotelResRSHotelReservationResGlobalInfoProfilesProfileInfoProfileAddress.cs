/*
 * Each address part is a child element read as plain text; an absent element leaves its property
 * null, so callers must check before use.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Address; CountryName holds the country code.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRSHotelReservationResGlobalInfoProfilesProfileInfoProfileAddress
    {
        [XmlElement]
        public string AddressLine { get; set; }
        [XmlElement]
        public string CityName { get; set; }
        [XmlElement]
        public string PostalCode { get; set; }
        [XmlElement]
        public string CountryName { get; set; }
    }
}
