/*
 * Wrapper holding one HotelReservation, created in the constructor so callers can fill it without
 * first assigning a new instance.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "HotelReservations")]
    public partial class HotelReservations
    {
        public HotelReservations()
        {
            HotelReservation = new HotelReservation();
        }
        [XmlElement(ElementName = "HotelReservation")]
        public HotelReservation HotelReservation { get; set; }
    }
}
