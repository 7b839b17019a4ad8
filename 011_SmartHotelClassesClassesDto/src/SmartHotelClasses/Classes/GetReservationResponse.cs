using System;
using System.Collections.Generic;
using SmartHotelClasses.Classes.Dto;

namespace SmartHotelClasses.Classes
{
    /// <summary>
    /// The reservations SmartHOTEL handed out, with the reply as received and its time stamp.
    /// </summary>
    public class GetReservationResponse
    {
        public List<HotelReservation> HotelReservations { get; set; }
        public string OriginalXml { get; set; }
        public DateTime TimeStamp { get; set; }
    }
}
