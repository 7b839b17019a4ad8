/*
 * Maps a Description with a Text child element and Language and Name attributes. All of them are
 * strings, so the language value is not validated.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Description")]
    public partial class Description
    {
        [XmlElement(ElementName = "Text")]
        public string Text { get; set; }
        [XmlAttribute(AttributeName = "Language")]
        public string Language { get; set; }
        [XmlAttribute(AttributeName = "Name")]
        public string Name { get; set; }
    }
}
