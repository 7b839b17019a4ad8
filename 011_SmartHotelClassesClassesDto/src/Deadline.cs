/*
 * Maps a DeadLine element and keeps all four of its attributes as unparsed strings.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    /// <summary>
    /// The XML name is DeadLine, with a capital L, unlike the class name; a root element must be
    /// spelled this way to match.
    /// </summary>
    [XmlRoot(ElementName = "DeadLine")]
    public class Deadline
    {
        [XmlAttribute(AttributeName = "OffsetDropTime")]
        public string OffsetDropTime { get; set; }
        [XmlAttribute(AttributeName = "OffsetTimeUnit")]
        public string OffsetTimeUnit { get; set; }
        [XmlAttribute(AttributeName = "AbsoluteDeadline")]
        public string AbsoluteDeadline { get; set; }
        [XmlAttribute(AttributeName = "OffsetUnitMultiplier")]
        public string OffsetUnitMultiplier { get; set; }
    }
}
