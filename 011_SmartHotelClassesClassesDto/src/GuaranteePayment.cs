/*
 * Maps a GuaranteePayment with accepted payment methods, an AmountPercent block, a Description,
 * and GuaranteeCode and PaymentCode attributes.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "GuaranteePayment")]
    public partial class GuaranteePayment
    {
        /// <summary>
        /// This property has no XmlElement attribute, so the serializer falls back to the property
        /// name and writes it as an AcceptedPayments element.
        /// </summary>
        public AcceptedPayments AcceptedPayments { get; set; }
        [XmlElement(ElementName = "AmountPercent")]
        public AmountPercent AmountPercent { get; set; }
        [XmlElement(ElementName = "Description")]
        public Description Description { get; set; }
        [XmlAttribute(AttributeName = "GuaranteeCode")]
        public string GuaranteeCode { get; set; }
        [XmlAttribute(AttributeName = "PaymentCode")]
        public string PaymentCode { get; set; }
    }
}
