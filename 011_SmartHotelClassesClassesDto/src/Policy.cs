/*
 * Maps one Policy element. It can carry general policy info, pet rules, a cancel policy and a
 * guarantee payment policy as separate optional children, and any child missing from the XML
 * leaves its property null.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{

    [XmlRoot(ElementName = "Policy")]
    public class Policy
    {
        [XmlElement(ElementName = "PolicyInfo")]
        public PolicyInfo PolicyInfo { get; set; }
        [XmlElement(ElementName = "PetsPolicies")]
        public PetsPolicies PetsPolicies { get; set; }
        [XmlElement(ElementName = "CancelPolicy")]
        public CancelPolicy CancelPolicy { get; set; }
        [XmlElement(ElementName = "GuaranteePaymentPolicy")]
        public GuaranteePaymentPolicy GuaranteePaymentPolicy { get; set; }
    }
}
