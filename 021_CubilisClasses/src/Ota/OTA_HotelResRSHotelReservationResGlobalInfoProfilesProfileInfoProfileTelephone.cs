/*
 * PhoneNumber is an attribute of the Telephone element, not its text; a profile may carry several
 * such elements.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Phone number.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRSHotelReservationResGlobalInfoProfilesProfileInfoProfileTelephone
    {
        [XmlAttribute]
        public string PhoneNumber { get; set; }
    }
}
