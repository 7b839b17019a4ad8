/*
 * Holds one Description child under an ImportantInformation element.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    public partial class ImportantInformation
    {
        [XmlElement(ElementName = "Description")]
        public Description Description { get; set; }
    }
}
