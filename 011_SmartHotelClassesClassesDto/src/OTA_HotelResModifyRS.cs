/*
 * Maps the OTA_HotelResModifyRS reply: a Success element, the HotelResModifies it returns and an
 * EchoToken attribute, none of which is set by default.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_HotelResModifyRS")]
    public class OTA_HotelResModifyRS : SmartHOTELBase
    {
        [XmlElement(ElementName = "Success")]
        public string Success { get; set; }
        [XmlElement(ElementName = "HotelResModifies")]
        public HotelResModifies HotelResModifies { get; set; }
        [XmlAttribute(AttributeName = "EchoToken")]
        public string EchoToken { get; set; }
    }
}
