/*
 * Maps the OTA_HotelResModifyNotifRS reply, which reports Success or Errors and may carry
 * HotelReservations; all three are null until read from XML or assigned.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_HotelResModifyNotifRS")]
    public class OTA_HotelResModifyNotifRS : SmartHOTELBase
    {
        [XmlElement(ElementName = "Success")]
        public string Success { get; set; }
        [XmlElement(ElementName = "Errors")]
        public Errors Errors { get; set; }
        [XmlElement(ElementName = "HotelReservations")]
        public HotelReservations HotelReservations { get; set; }
    }
}
