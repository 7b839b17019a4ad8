/*
 * Maps a Guarantee element: GuaranteeType comes from an attribute, and the nested chain
 * GuaranteesAccepted, GuaranteeAccepted, PaymentCard sits below it.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Guarantee")]
    public class Guarantee
    {
        [XmlElement(ElementName = "GuaranteesAccepted")]
        public GuaranteesAccepted GuaranteesAccepted { get; set; }
        [XmlAttribute(AttributeName = "GuaranteeType")]
        public string GuaranteeType { get; set; }
    }
}
