/*
 * Wrapper holding a single Award child, not a list.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Awards")]
    public partial class Awards
    {
        [XmlElement(ElementName = "Award")]
        public Award Award { get; set; }
    }
}
