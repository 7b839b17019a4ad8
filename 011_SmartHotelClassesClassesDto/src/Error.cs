/*
 * Maps one Error element: Type and Code come from attributes, and the element's own text content
 * fills Text.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Error")]
    public class Error
    {
        [XmlAttribute(AttributeName = "Type")]
        public string Type { get; set; }
        [XmlAttribute(AttributeName = "Code")]
        public string Code { get; set; }
        /// <summary>
        /// XmlText binds the character data inside the element, not a child element.
        /// </summary>
        [XmlText]
        public string Text { get; set; }
    }
}
