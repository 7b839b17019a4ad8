/*
 * Maps an OTA_HotelAvailNotifRQ message. The constructor creates an empty AvailStatusMessages, so
 * callers can fill it without a null check and it is written even when left unfilled.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{

    [XmlRoot(ElementName = "OTA_HotelAvailNotifRQ")]
    public class OTA_HotelAvailNotifRQ : SmartHOTELBase
    {
        public OTA_HotelAvailNotifRQ()
        {
            AvailStatusMessages = new AvailStatusMessages();
        }


        [XmlElement(ElementName = "AvailStatusMessages")]
        public AvailStatusMessages AvailStatusMessages { get; set; }
    }
}
