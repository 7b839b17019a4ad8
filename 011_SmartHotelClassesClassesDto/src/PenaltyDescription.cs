/*
 * Maps a PenaltyDescription element with a Text child and a Language attribute, both kept as plain
 * strings.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "PenaltyDescription")]
    public class PenaltyDescription
    {
        [XmlElement(ElementName = "Text")]
        public string Text { get; set; }
        [XmlAttribute(AttributeName = "Language")]
        public string Language { get; set; }
    }
}
