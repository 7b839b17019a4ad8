/*
 * Maps one AcceptedPayment element with optional Cash and PaymentCard children; either one left
 * null is omitted from the serialized XML.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "AcceptedPayment")]
    public partial class AcceptedPayment
    {
        [XmlElement(ElementName = "Cash")]
        public Cash Cash { get; set; }
        [XmlElement(ElementName = "PaymentCard")]
        public PaymentCard PaymentCard { get; set; }
    }
}
