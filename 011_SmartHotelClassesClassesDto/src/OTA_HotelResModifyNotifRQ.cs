/*
 * Maps an OTA_HotelResModifyNotifRQ message. HotelResModifies has no default value, so it is null
 * until read or assigned.
 */
using System.Xml.Serialization;
namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_HotelResModifyNotifRQ")]
    public class OTA_HotelResModifyNotifRQ : SmartHOTELBase
    {
        [XmlElement(ElementName = "HotelResModifies")]
        public HotelResModifies HotelResModifies { get; set; }
    }
}
