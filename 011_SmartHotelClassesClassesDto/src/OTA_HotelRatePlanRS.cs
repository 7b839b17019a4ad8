/*
 * Maps the OTA_HotelRatePlanRS reply: a Success element, the returned RatePlans, optional
 * TPA_Extensions and an EchoToken attribute. No constructor is defined, so each member declared
 * here is null until it is read from XML or assigned.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_HotelRatePlanRS")]
    public class OTA_HotelRatePlanRS : SmartHOTELBase
    {
        [XmlElement(ElementName = "Success")]
        public string Success { get; set; }
        [XmlElement(ElementName = "RatePlans")]
        public RatePlans RatePlans { get; set; }
        [XmlElement(ElementName = "TPA_Extensions")]
        public TPA_Extensions TPA_Extensions { get; set; }
        [XmlAttribute(AttributeName = "EchoToken")]
        public string EchoToken { get; set; }
    }
}
