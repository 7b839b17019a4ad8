/*
 * Wraps a single RoomType element, not a list, inside RoomTypes.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "RoomTypes")]
    public class RoomTypes
    {
        [XmlElement(ElementName = "RoomType")]
        public RoomType RoomType { get; set; }
    }
}
