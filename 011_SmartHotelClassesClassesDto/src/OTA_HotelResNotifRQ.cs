/*
 * Maps an OTA_HotelResNotifRQ message. Its HotelReservations container is created up front so
 * reservations can be added without a null check.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_HotelResNotifRQ")]
    public class OTA_HotelResNotifRQ : SmartHOTELBase
    {
        public OTA_HotelResNotifRQ()
        {
            HotelReservations = new HotelReservations();
        }
        [XmlElement(ElementName = "HotelReservations")]
        public HotelReservations HotelReservations { get; set; }
    }
}
