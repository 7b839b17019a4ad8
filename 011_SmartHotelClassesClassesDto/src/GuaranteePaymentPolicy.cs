/*
 * Wrapper holding a single GuaranteePayment child element; if that child is null, it is omitted.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "GuaranteePaymentPolicy")]
    public partial class GuaranteePaymentPolicy
    {
        [XmlElement(ElementName = "GuaranteePayment")]
        public GuaranteePayment GuaranteePayment { get; set; }
    }
}
