/*
 * XML element whose single Text child is read as a plain string.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "TaxDescription")]
    public class TaxDescription
    {
        [XmlElement(ElementName = "Text")]
        public string Text { get; set; }
    }
}
