/*
 * XML shape of a TypeRoom element: its Name and RoomTypeCode attributes as strings, left null when
 * an attribute is absent.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "TypeRoom")]
    public class TypeRoom
    {
        [XmlAttribute(AttributeName = "Name")]
        public string Name { get; set; }
        [XmlAttribute(AttributeName = "RoomTypeCode")]
        public string RoomTypeCode { get; set; }
    }
}
