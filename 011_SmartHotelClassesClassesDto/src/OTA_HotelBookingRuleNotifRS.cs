/*
 * Root response message that adds a Success element, one UniqueID child and an EchoToken attribute
 * to SmartHOTELBase. Nothing is pre-created, so parts that are not set are omitted.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_HotelBookingRuleNotifRS")]
    public class OTA_HotelBookingRuleNotifRS : SmartHOTELBase
    {
        [XmlElement(ElementName = "Success")]
        public string Success { get; set; }
        [XmlElement(ElementName = "UniqueID")]
        public UniqueID UniqueID { get; set; }
        [XmlAttribute(AttributeName = "EchoToken")]
        public string EchoToken { get; set; }
    }
}
