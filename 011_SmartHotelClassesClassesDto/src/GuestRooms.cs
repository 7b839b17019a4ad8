/*
 * Wraps the repeated GuestRoom elements of a GuestRooms element in one list.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "GuestRooms")]
    public class GuestRooms
    {
        public GuestRooms()
        {
            // Created empty, so rooms can be added without a null check.
            GuestRoom = new List<GuestRoom>();
        }

        [XmlElement(ElementName = "GuestRoom")]
        public List<GuestRoom> GuestRoom { get; set; }
    }
}
