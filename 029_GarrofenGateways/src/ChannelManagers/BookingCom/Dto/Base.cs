/*
 * Keeps the CurrencyCode, Type and AmountAfterTax attributes of a Base price element as unparsed
 * strings for XmlSerializer.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "Base")]
    public class Base
    {
        [XmlAttribute(AttributeName = "CurrencyCode")]
        public string CurrencyCode { get; set; }
        [XmlAttribute(AttributeName = "Type")]
        public string Type { get; set; }
        [XmlAttribute(AttributeName = "AmountAfterTax")]
        public string AmountAfterTax { get; set; }
    }

}
