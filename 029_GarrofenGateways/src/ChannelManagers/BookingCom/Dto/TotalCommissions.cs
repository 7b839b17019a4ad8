/*
 * Commission block: a nested CommissionPayableAmount element plus a free-text Comment, each null
 * when its element is missing.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "TotalCommissions")]
    public class TotalCommissions
    {
        [XmlElement(ElementName = "CommissionPayableAmount")]
        public CommissionPayableAmount CommissionPayableAmount { get; set; }
        [XmlElement(ElementName = "Comment")]
        public string Comment { get; set; }
    }
}
