/*
 * Maps an AdditionalGuestAmount element whose Amount and DecimalPlaces attributes are kept as raw
 * strings, so no parsing or rounding happens here.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "AdditionalGuestAmount")]
    public partial class AdditionalGuestAmount
    {
        [XmlAttribute(AttributeName = "Amount")]
        public string Amount { get; set; }
        [XmlAttribute(AttributeName = "DecimalPlaces")]
        public string DecimalPlaces { get; set; }
    }
}
