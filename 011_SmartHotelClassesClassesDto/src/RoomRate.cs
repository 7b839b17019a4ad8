/*
 * Maps one RoomRate element: the rate plan code as an attribute and its Rates as a nested element.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "RoomRate")]
    public class RoomRate
    {
        [XmlAttribute(AttributeName = "RatePlanCode")]
        public string RatePlanCode { get; set; }
        [XmlElement(ElementName = "Rates")]
        public Rates Rates { get; set; }
    }
}
