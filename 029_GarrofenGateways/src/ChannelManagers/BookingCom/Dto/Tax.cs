/*
 * One Tax element: a nested TaxDescription plus attributes for amount, charge frequency, code,
 * currency, decimal places and type.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "Tax")]
    public class Tax
    {
        [XmlElement(ElementName = "TaxDescription")]
        public TaxDescription TaxDescription { get; set; }
        /// <summary>
        /// Amount and DecimalPlaces stay raw strings, so turning them into numbers is left to the
        /// callers.
        /// </summary>
        [XmlAttribute(AttributeName = "Amount")]
        public string Amount { get; set; }
        [XmlAttribute(AttributeName = "ChargeFrequency")]
        public string ChargeFrequency { get; set; }
        [XmlAttribute(AttributeName = "Code")]
        public string Code { get; set; }
        [XmlAttribute(AttributeName = "CurrencyCode")]
        public string CurrencyCode { get; set; }
        [XmlAttribute(AttributeName = "DecimalPlaces")]
        public string DecimalPlaces { get; set; }
        [XmlAttribute(AttributeName = "Type")]
        public string Type { get; set; }
    }
}
