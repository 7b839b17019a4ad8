/*
 * Maps a Comment element, carrying its Text child element's content as a plain string.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Comment")]
    public class Comment
    {
        [XmlElement(ElementName = "Text")]
        public string Text { get; set; }
    }
}
