using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Data of the whole reservation.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRSHotelReservationResGlobalInfo
    {
        [XmlArrayItem("Comment", IsNullable = false)]
        public OTA_HotelResRSComment[] Comments { get; set; }
        [XmlElement("TimeSpan")]
        public OTA_HotelResRSHotelReservationResGlobalInfoTimeSpan[] TimeSpan { get; set; }
        [XmlElement("Total")]
        public OTA_HotelResRSTotal[] Total { get; set; }
        [XmlElement]
        public OTA_HotelResRSHotelReservationResGlobalInfoProfiles Profiles { get; set; }
        /// <summary>
        /// The card guarantee and the reservation ids, in the shape of the SmartHOTEL OTA classes.
        /// </summary>
        [XmlElement]
        public SmartHotelClasses.Classes.Dto.Guarantee Guarantee { get; set; }
        [XmlArrayItem("HotelReservationID", IsNullable = false)]
        public SmartHotelClasses.Classes.Dto.HotelReservationID[] HotelReservationIDs { get; set; }
    }
}
