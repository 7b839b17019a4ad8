/*
 * Maps one RoomType element: the room type code as an attribute and its description through the
 * shared Description type.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "RoomType")]
    public class RoomType
    {
        [XmlAttribute(AttributeName = "RoomTypeCode")]
        public string RoomTypeCode { get; set; }
        [XmlElement(ElementName = "RoomDescription")]
        public Description RoomDescription { get; set; }
    }
}
