/*
 * Maps one accepted guarantee, pairing a GuaranteeTypeCode attribute with an optional PaymentCard
 * child.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "GuaranteeAccepted")]
    public class GuaranteeAccepted
    {
        /// <summary>
        /// Null when the element has no PaymentCard child.
        /// </summary>
        [XmlElement(ElementName = "PaymentCard")]
        public PaymentCard PaymentCard { get; set; }
        [XmlAttribute(AttributeName = "GuaranteeTypeCode")]
        public string GuaranteeTypeCode { get; set; }
    }
}
