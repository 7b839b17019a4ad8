/*
 * Maps an ImageFormat element holding one URL child as text.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "ImageFormat")]
    public partial class ImageFormat
    {
        [XmlElement(ElementName = "URL")]
        public string URL { get; set; }
    }
}
