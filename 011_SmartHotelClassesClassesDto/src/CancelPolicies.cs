/*
 * Wrapper holding a single Base price child, serialized as a Base element.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "CancelPolicies")]
    public partial class CancelPolicies
    {
        [XmlElement(ElementName = "Base")]
        public Base Base { get; set; }
    }
}
