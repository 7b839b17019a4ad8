/*
 * Maps the full OTA_HotelResNotifRS reply, which reports Success or Errors alongside
 * HotelReservations.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_HotelResNotifRS")]
    public class OTA_HotelResNotifRS : SmartHOTELBase
    {
        /// <summary>
        /// Success starts empty, so an empty Success element is written even if nothing is
        /// assigned; Errors stays null and is omitted.
        /// </summary>
        public OTA_HotelResNotifRS()
        {
            Success = string.Empty;
            HotelReservations = new HotelReservations();
        }
        [XmlElement(ElementName = "Success")]
        public string Success { get; set; }
        [XmlElement(ElementName = "Errors")]
        public Errors Errors { get; set; }
        [XmlElement(ElementName = "HotelReservations")]
        public HotelReservations HotelReservations { get; set; }
    }
}
