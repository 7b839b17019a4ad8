/*
 * Wrapper holding a single MultimediaDescription child rather than a list of them.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "MultimediaDescriptions")]
    public partial class MultimediaDescriptions
    {
        [XmlElement(ElementName = "MultimediaDescription")]
        public MultimediaDescription MultimediaDescription { get; set; }
    }
}
