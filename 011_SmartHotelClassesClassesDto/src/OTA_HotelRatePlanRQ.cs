/*
 * Root message whose RatePlans block is created in the constructor so callers can fill it at once;
 * EchoToken is the only other member it adds to SmartHOTELBase.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_HotelRatePlanRQ")]
    public class OTA_HotelRatePlanRQ : SmartHOTELBase
    {
        public OTA_HotelRatePlanRQ()
        {
            RatePlans = new RatePlans();
        }
        [XmlElement(ElementName = "RatePlans")]
        public RatePlans RatePlans { get; set; }
        [XmlAttribute(AttributeName = "EchoToken")]
        public string EchoToken { get; set; }
    }
}
