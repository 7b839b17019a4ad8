/*
 * Wraps a RatePlanCandidates element around a single RatePlanCandidate child, not a list.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "RatePlanCandidates")]
    public class RatePlanCandidates
    {
        [XmlElement(ElementName = "RatePlanCandidate")]
        public RatePlanCandidate RatePlanCandidate { get; set; }
    }
}
