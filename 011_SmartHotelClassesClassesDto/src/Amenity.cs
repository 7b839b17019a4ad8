/*
 * Maps one Amenity element described only by string attributes, so it serializes as an element
 * with no children.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Amenity")]
    public partial class Amenity
    {
        [XmlAttribute(AttributeName = "ID")]
        public string ID { get; set; }
        [XmlAttribute(AttributeName = "RoomAmenityCode")]
        public string RoomAmenityCode { get; set; }
        [XmlAttribute(AttributeName = "CodeDetail")]
        public string CodeDetail { get; set; }
    }
}
