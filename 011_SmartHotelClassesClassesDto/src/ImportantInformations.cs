/*
 * Wrapper holding a single ImportantInformation child, not a list; if that child is null, it is
 * omitted.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "ImportantInformations")]
    public partial class ImportantInformations
    {
        [XmlElement(ElementName = "ImportantInformation")]
        public ImportantInformation ImportantInformation { get; set; }
    }
}
