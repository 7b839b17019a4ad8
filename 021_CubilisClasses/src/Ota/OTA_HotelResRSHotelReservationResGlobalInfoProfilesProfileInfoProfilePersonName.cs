/*
 * Given name and surname are child elements, both read as strings; either stays null when its
 * element is missing.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Name.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRSHotelReservationResGlobalInfoProfilesProfileInfoProfilePersonName
    {
        [XmlElement]
        public string GivenName { get; set; }
        [XmlElement]
        public string Surname { get; set; }
    }
}
