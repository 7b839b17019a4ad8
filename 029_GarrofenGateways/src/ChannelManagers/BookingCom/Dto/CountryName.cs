/*
 * Reads only the Code attribute of a CountryName element; any text content of the element is not
 * mapped.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "CountryName")]
    public class CountryName
    {
        [XmlAttribute(AttributeName = "Code")]
        public string Code { get; set; }
    }
}
