/*
 * Booker fields as XmlSerializer reads them: Email is a single element, while PersonName,
 * Telephone and Address may repeat, and each of those becomes an array.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Booker data.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRSHotelReservationResGlobalInfoProfilesProfileInfoProfile
    {
        /// <summary>
        /// Repeated PersonName elements stand side by side without a wrapper, so a profile can
        /// carry several names.
        /// </summary>
        [XmlElement("PersonName")]
        public OTA_HotelResRSHotelReservationResGlobalInfoProfilesProfileInfoProfilePersonName[] PersonName { get; set; }
        [XmlElement]
        public string Email { get; set; }
        [XmlElement("Telephone")]
        public OTA_HotelResRSHotelReservationResGlobalInfoProfilesProfileInfoProfileTelephone[] Telephone { get; set; }
        [XmlElement("Address")]
        public OTA_HotelResRSHotelReservationResGlobalInfoProfilesProfileInfoProfileAddress[] Address { get; set; }
    }
}
