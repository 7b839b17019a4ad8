/*
 * Maps a RatePlanCandidate element that carries only a RatePlanCode attribute string.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "RatePlanCandidate")]
    public class RatePlanCandidate
    {
        [XmlAttribute(AttributeName = "RatePlanCode")]
        public string RatePlanCode { get; set; }
    }
}
