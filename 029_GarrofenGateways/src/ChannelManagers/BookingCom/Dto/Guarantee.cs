/*
 * Wraps the single GuaranteesAccepted child element of a Guarantee element.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "Guarantee")]
    public class Guarantee
    {
        [XmlElement(ElementName = "GuaranteesAccepted")]
        public GuaranteesAccepted GuaranteesAccepted { get; set; }
    }

}
