/*
 * Wraps GuaranteesAccepted around a single GuaranteeAccepted child; the property is not a list, so
 * it models one entry.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "GuaranteesAccepted")]
    public class GuaranteesAccepted
    {
        [XmlElement(ElementName = "GuaranteeAccepted")]
        public GuaranteeAccepted GuaranteeAccepted { get; set; }
    }
}
