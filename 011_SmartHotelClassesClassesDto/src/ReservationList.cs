/*
 * Maps a ReservationList element with repeated HotelReservation children. The list has no default
 * and is null on a new instance.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "ReservationList")]
    public class ReservationList
    {
        [XmlElement(ElementName = "HotelReservation")]
        public List<HotelReservation> HotelReservation { get; set; }
    }
}
