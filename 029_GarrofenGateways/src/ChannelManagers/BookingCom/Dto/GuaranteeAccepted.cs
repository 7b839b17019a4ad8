/*
 * Two nesting levels that lead to payment card details: GuaranteesAccepted holds one
 * GuaranteeAccepted, not a list, and that holds one PaymentCard element.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "GuaranteeAccepted")]
    public class GuaranteeAccepted
    {
        [XmlElement(ElementName = "PaymentCard")]
        public PaymentCard PaymentCard { get; set; }
    }

    [XmlRoot(ElementName = "GuaranteesAccepted")]
    public class GuaranteesAccepted
    {
        [XmlElement(ElementName = "GuaranteeAccepted")]
        public GuaranteeAccepted GuaranteeAccepted { get; set; }
    }
}
