/*
 * Maps an OTA_HotelResModifyRQ message. The constructor creates HotelResModifies so it can be
 * filled directly, while EchoToken stays null and its attribute is omitted unless set.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_HotelResModifyRQ")]
    public class OTA_HotelResModifyRQ : SmartHOTELBase
    {
        public OTA_HotelResModifyRQ()
        {
            HotelResModifies = new HotelResModifies();
        }
        [XmlElement(ElementName = "HotelResModifies")]
        public HotelResModifies HotelResModifies { get; set; }
        [XmlAttribute(AttributeName = "EchoToken")]
        public string EchoToken { get; set; }
    }
}
