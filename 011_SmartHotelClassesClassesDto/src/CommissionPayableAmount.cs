/*
 * Maps the CommissionPayableAmount element, whose data is held entirely in attributes read as raw
 * strings.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "CommissionPayableAmount")]
    public class CommissionPayableAmount
    {
        /// <summary>
        /// Amounts stay strings, so nothing here parses or validates them; callers convert them
        /// together with CurrencyCode and DecimalPlaces.
        /// </summary>
        [XmlAttribute(AttributeName = "AmountAfterTax")]
        public string AmountAfterTax { get; set; }
        [XmlAttribute(AttributeName = "CurrencyCode")]
        public string CurrencyCode { get; set; }
        [XmlAttribute(AttributeName = "DecimalPlaces")]
        public string DecimalPlaces { get; set; }
        [XmlAttribute(AttributeName = "AdditionalFeesExcludedIndicator")]
        public string AdditionalFeesExcludedIndicator { get; set; }
        [XmlAttribute(AttributeName = "Amount")]
        public string Amount { get; set; }
    }
}
