/*
 * Binds a RatePlan element of an OTA room list response, which XmlSerializer reads from two XML
 * attributes.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// A rate plan.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelRoomListRSHotelRoomListRoomStayRatePlan
    {
        [XmlAttribute]
        public string RatePlanID { get; set; }
        [XmlAttribute]
        public string RatePlanName { get; set; }
    }
}
