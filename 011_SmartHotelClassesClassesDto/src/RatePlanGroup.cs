/*
 * Maps a RatePlanGroup element with a Description child and RatePlanCode, RatePlanTypeCode and
 * Sort attributes.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "RatePlanGroup")]
    public class RatePlanGroup
    {
        [XmlElement(ElementName = "Description")]
        public Description Description { get; set; }
        [XmlAttribute(AttributeName = "RatePlanCode")]
        public string RatePlanCode { get; set; }
        [XmlAttribute(AttributeName = "RatePlanTypeCode")]
        public string RatePlanTypeCode { get; set; }
        /// <summary>
        /// Sort is a string, so comparing these values directly orders them as text, not as
        /// numbers.
        /// </summary>
        [XmlAttribute(AttributeName = "Sort")]
        public string Sort { get; set; }
    }
}
