/*
 * XML element whose PhoneNumber attribute is kept as an unparsed string.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "Telephone")]
    public class Telephone
    {
        [XmlAttribute(AttributeName = "PhoneNumber")]
        public string PhoneNumber { get; set; }
    }
}
