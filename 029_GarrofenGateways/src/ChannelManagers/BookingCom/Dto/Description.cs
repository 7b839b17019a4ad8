/*
 * Maps the Text child element of a Description element to a string.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "Description")]
    public class Description
    {
        [XmlElement(ElementName = "Text")]
        public string Text { get; set; }
    }
}
