/*
 * Warning element whose Type, Code, Status and ShortText attributes are strings. It is a separate
 * class from the lowercase warning class in the BXml namespace.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "Warning")]
    public class Warning
    {
        [XmlAttribute(AttributeName = "Type")]
        public string Type { get; set; }
        [XmlAttribute(AttributeName = "Code")]
        public string Code { get; set; }
        [XmlAttribute(AttributeName = "Status")]
        public string Status { get; set; }
        [XmlAttribute(AttributeName = "ShortText")]
        public string ShortText { get; set; }
    }
}
