/*
 * Maps an AmountPercent element whose values are all string attributes; it computes nothing, so
 * keeping Percent, Amount and DecimalPlaces consistent is up to callers.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "AmountPercent")]
    public partial class AmountPercent
    {
        [XmlAttribute(AttributeName = "Percent")]
        public string Percent { get; set; }
        [XmlAttribute(AttributeName = "Amount")]
        public string Amount { get; set; }
        [XmlAttribute(AttributeName = "CurrencyCode")]
        public string CurrencyCode { get; set; }
        [XmlAttribute(AttributeName = "DecimalPlaces")]
        public string DecimalPlaces { get; set; }
    }
}
