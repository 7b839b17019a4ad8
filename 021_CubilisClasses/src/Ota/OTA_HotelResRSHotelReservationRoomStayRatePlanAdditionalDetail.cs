using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Price of the night (Amount, decimal point).
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRSHotelReservationRoomStayRatePlanAdditionalDetail
    {
        [XmlAttribute]
        public string Amount { get; set; }
    }
}
