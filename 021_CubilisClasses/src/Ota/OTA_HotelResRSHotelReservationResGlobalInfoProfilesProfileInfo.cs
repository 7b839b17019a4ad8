using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Guest profiles; the first is the booker.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRSHotelReservationResGlobalInfoProfilesProfileInfo
    {
        [XmlElement("Profile")]
        public OTA_HotelResRSHotelReservationResGlobalInfoProfilesProfileInfoProfile[] Profile { get; set; }
    }
}
