using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Description (first comment) and price of the extra.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRSHotelReservationServiceServiceDetails
    {
        [XmlArrayItem("Comment", IsNullable = false)]
        public OTA_HotelResRSComment[] Comments { get; set; }
        [XmlElement("Total")]
        public OTA_HotelResRSTotal[] Total { get; set; }
    }
}
