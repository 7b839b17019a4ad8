/*
 * Wrapper holding a single ImageItem child rather than a list.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "ImageItems")]
    public partial class ImageItems
    {
        [XmlElement(ElementName = "ImageItem")]
        public ImageItem ImageItem { get; set; }
    }
}
