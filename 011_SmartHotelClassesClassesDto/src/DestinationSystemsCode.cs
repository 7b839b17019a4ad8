/*
 * Wrapper with a single DestinationSystemCode child element that carries one code as text.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "DestinationSystemsCode")]
    public partial class DestinationSystemsCode
    {
        [XmlElement(ElementName = "DestinationSystemCode")]
        public string DestinationSystemCode { get; set; }
    }
}
