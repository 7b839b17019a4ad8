/*
 * Collects a reservation's booked rooms as repeated RoomStay elements; the list is created empty
 * when the object is built.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "RoomStays")]
    public class RoomStays
    {
        public RoomStays()
        {
            RoomStay = new List<RoomStay>();
        }

        [XmlElement(ElementName = "RoomStay")]
        public List<RoomStay> RoomStay { get; set; }
    }
}
