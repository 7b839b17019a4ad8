/*
 * Holds a single ProfileInfo element; the individual Profile entries sit one level deeper, under
 * ProfileInfo.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Guest profiles.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRSHotelReservationResGlobalInfoProfiles
    {
        [XmlElement]
        public OTA_HotelResRSHotelReservationResGlobalInfoProfilesProfileInfo ProfileInfo { get; set; }
    }
}
