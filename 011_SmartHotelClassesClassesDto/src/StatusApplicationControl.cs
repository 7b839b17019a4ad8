/*
 * XML shape of a StatusApplicationControl element. Every value, dates and day flags included,
 * stays the string as received, so callers do their own parsing.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    /// <summary>
    /// The period, room type and rate plan a message applies to; a day flag set to "true" limits it to those weekdays.
    /// </summary>
    [XmlRoot(ElementName = "StatusApplicationControl")]
    public class StatusApplicationControl
    {
        /// <summary>
        /// Start and End get no date check from the serializer, so a malformed date only fails
        /// where a caller parses it.
        /// </summary>
        [XmlAttribute(AttributeName = "Start")]
        public string Start { get; set; }
        [XmlAttribute(AttributeName = "End")]
        public string End { get; set; }
        [XmlAttribute(AttributeName = "InvTypeCode")]
        public string InvTypeCode { get; set; }
        [XmlAttribute(AttributeName = "RatePlanCode")]
        public string RatePlanCode { get; set; }
        [XmlAttribute(AttributeName = "RateTier")]
        public string RateTier { get; set; }
        /// <summary>
        /// Day flags are compared as text, so "true" and "1" count as different values here.
        /// </summary>
        [XmlAttribute(AttributeName = "Mon")]
        public string Mon { get; set; }
        [XmlAttribute(AttributeName = "Tue")]
        public string Tue { get; set; }
        /// <summary>
        /// The attribute names Weds and Thur must match exactly. An element that spells them
        /// another way leaves these properties null, as does a missing attribute.
        /// </summary>
        [XmlAttribute(AttributeName = "Weds")]
        public string Weds { get; set; }
        [XmlAttribute(AttributeName = "Thur")]
        public string Thur { get; set; }
        [XmlAttribute(AttributeName = "Fri")]
        public string Fri { get; set; }
        [XmlAttribute(AttributeName = "Sat")]
        public string Sat { get; set; }
        [XmlAttribute(AttributeName = "Sun")]
        public string Sun { get; set; }
    }
}
