/*
 * XML extension block. BookingCondition and Occupancy stay plain text, while rate rewrite, extra
 * service identification and flags map to nested types that stay null when their element is
 * absent.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "TPA_Extensions")]
    public class TPA_Extensions
    {
        [XmlElement(ElementName = "BookingCondition")]
        public string BookingCondition { get; set; }
        [XmlElement(ElementName = "RateRewrite")]
        public RateRewrite RateRewrite { get; set; }
        [XmlElement(ElementName = "Occupancy")]
        public string Occupancy { get; set; }
        [XmlElement(ElementName = "ServiceExtraIdentificationInfo")]
        public ServiceExtraIdentificationInfo ServiceExtraIdentificationInfo { get; set; }
        /// <summary>
        /// The element name here is lowercase flags, and XML names match case-sensitively.
        /// </summary>
        [XmlElement(ElementName = "flags")]
        public Flags Flags { get; set; }
    }
}
