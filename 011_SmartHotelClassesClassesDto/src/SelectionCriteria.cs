/*
 * Maps a SelectionCriteria element with only its SelectionType attribute, read as a plain string.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "SelectionCriteria")]
    public class SelectionCriteria
    {
        [XmlAttribute(AttributeName = "SelectionType")]
        public string SelectionType { get; set; }
    }
}
