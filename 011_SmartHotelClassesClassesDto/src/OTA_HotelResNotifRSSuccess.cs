/*
 * Reuses the OTA_HotelResNotifRS root name for a reply that holds only a Success element, with no
 * base class, errors or reservations.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_HotelResNotifRS")]
    public class OTA_HotelResNotifRSSuccess
    {
        public OTA_HotelResNotifRSSuccess()
        {
            Success = string.Empty;
        }
        [XmlElement(ElementName = "Success")]
        public string Success { get; set; }
    }
}
