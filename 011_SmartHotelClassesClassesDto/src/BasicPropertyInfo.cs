/*
 * Maps a BasicPropertyInfo element that carries only the HotelCode attribute, as text.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "BasicPropertyInfo")]
    public partial class BasicPropertyInfo
    {
        [XmlAttribute(AttributeName = "HotelCode")]
        public string HotelCode { get; set; }
    }
}
