using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// One night (EffectiveDate) of the stay with its rate plan and price.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRSHotelReservationRoomStayRatePlan
    {
        [XmlAttribute]
        public string RatePlanID { get; set; }
        [XmlAttribute]
        public string EffectiveDate { get; set; }
        [XmlArrayItem("AdditionalDetail", IsNullable = false)]
        public OTA_HotelResRSHotelReservationRoomStayRatePlanAdditionalDetail[] AdditionalDetails { get; set; }
    }
}
