/*
 * Wraps a RatePlanLevelFee element around one Fee child.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "RatePlanLevelFee")]
    public class RatePlanLevelFee
    {
        [XmlElement(ElementName = "Fee")]
        public Fee Fee { get; set; }
    }
}
