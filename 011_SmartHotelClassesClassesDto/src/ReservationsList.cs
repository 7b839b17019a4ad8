/*
 * Holds the HotelReservation elements as one flat list; it starts empty, so a reply without
 * reservations yields an empty list.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "ReservationsList")]
    public class ReservationsList
    {
        public ReservationsList()
        {
            HotelReservation = new List<HotelReservation>();
        }

        [XmlElement(ElementName = "HotelReservation")]
        public List<HotelReservation> HotelReservation { get; set; }
    }
}
