using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Price for the period (Amount with a decimal point).
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelAvailNotifRQAvailStatusMessageBestAvailableRate
    {
        [XmlAttribute]
        public string Amount { get; set; }
        [XmlAttribute]
        public string RatePlanCode { get; set; }
    }
}
