using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// An amount (AmountAfterTax, decimal point) in CurrencyCode.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRSTotal
    {
        [XmlAttribute]
        public string AmountAfterTax { get; set; }
        [XmlAttribute]
        public string CurrencyCode { get; set; }
    }
}
