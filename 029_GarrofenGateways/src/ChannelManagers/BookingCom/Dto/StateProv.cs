/*
 * XML element whose StateCode attribute is kept as a raw string.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "StateProv")]
    public class StateProv
    {
        [XmlAttribute(AttributeName = "StateCode")]
        public string StateCode { get; set; }
    }
}
