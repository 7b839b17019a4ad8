/*
 * Wrapper holding a single ImageFormat child for one image item.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "ImageItem")]
    public partial class ImageItem
    {
        [XmlElement(ElementName = "ImageFormat")]
        public ImageFormat ImageFormat { get; set; }
    }

}
