/*
 * Keeps the Amount, DecimalPlaces and CurrencyCode attributes of an AmountPercent element as raw
 * strings, so no numeric parsing or validation happens during deserialization.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "AmountPercent")]
    public class AmountPercent
    {
        [XmlAttribute(AttributeName = "Amount")]
        public string Amount { get; set; }
        [XmlAttribute(AttributeName = "DecimalPlaces")]
        public string DecimalPlaces { get; set; }
        [XmlAttribute(AttributeName = "CurrencyCode")]
        public string CurrencyCode { get; set; }
    }
}
