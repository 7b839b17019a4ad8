/*
 * Wrapper holding one ImageItems child for a multimedia description; if that child is null, it is
 * omitted.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "MultimediaDescription")]
    public partial class MultimediaDescription
    {
        [XmlElement(ElementName = "ImageItems")]
        public ImageItems ImageItems { get; set; }
    }
}
