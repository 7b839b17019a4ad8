/*
 * Collects a room stay's RoomRate elements in one list, created empty in the constructor, so it is
 * not null initially.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "RoomRates")]
    public class RoomRates
    {
        public RoomRates()
        {
            RoomRate = new List<RoomRate>();
        }

        [XmlElement(ElementName = "RoomRate")]
        public List<RoomRate> RoomRate { get; set; }
    }
}
