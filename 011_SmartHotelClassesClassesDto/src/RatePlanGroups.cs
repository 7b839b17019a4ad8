/*
 * Wraps a RatePlanGroups element around a single RatePlanGroup child rather than a list.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "RatePlanGroups")]
    public class RatePlanGroups
    {
        [XmlElement(ElementName = "RatePlanGroup")]
        public RatePlanGroup RatePlanGroup { get; set; }
    }
}
