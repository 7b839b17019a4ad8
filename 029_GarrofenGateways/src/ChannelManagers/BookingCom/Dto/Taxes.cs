/*
 * Tax elements repeat directly under Taxes and fill one list, while the Amount, CurrencyCode and
 * DecimalPlaces attributes describe the whole group as strings.
 */
using System.Xml.Serialization;
using System.Collections.Generic;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "Taxes")]
    public class Taxes
    {
        [XmlElement(ElementName = "Tax")]
        public List<Tax> Tax { get; set; }
        [XmlAttribute(AttributeName = "Amount")]
        public string Amount { get; set; }
        [XmlAttribute(AttributeName = "CurrencyCode")]
        public string CurrencyCode { get; set; }
        [XmlAttribute(AttributeName = "DecimalPlaces")]
        public string DecimalPlaces { get; set; }
    }
}
