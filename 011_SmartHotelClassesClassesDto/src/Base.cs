/*
 * Maps a Base price element whose before-tax and after-tax amounts, currency, decimal places and
 * NonRefundable flag are all string attributes. None of them are parsed or checked against each
 * other, so callers must keep them consistent.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Base")]
    public partial class Base
    {
        [XmlAttribute(AttributeName = "AmountAfterTax")]
        public string AmountAfterTax { get; set; }
        [XmlAttribute(AttributeName = "AmountBeforeTax")]
        public string AmountBeforeTax { get; set; }
        [XmlAttribute(AttributeName = "CurrencyCode")]
        public string CurrencyCode { get; set; }
        [XmlAttribute(AttributeName = "DecimalPlaces")]
        public string DecimalPlaces { get; set; }
        [XmlAttribute(AttributeName = "NonRefundable")]
        public string NonRefundable { get; set; }
    }
}
