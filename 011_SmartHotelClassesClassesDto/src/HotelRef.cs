/*
 * Maps a HotelRef element that carries only the HotelCode attribute, as text.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "HotelRef")]
    public partial class HotelRef
    {
        [XmlAttribute(AttributeName = "HotelCode")]
        public string HotelCode { get; set; }
    }
}
