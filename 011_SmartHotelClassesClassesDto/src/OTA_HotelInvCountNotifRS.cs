/*
 * Root response that adds a Success element, an Errors block, one UniqueID child and an EchoToken
 * attribute to SmartHOTELBase. All of them start null, so after deserialization only the parts the
 * XML actually contained are set.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_HotelInvCountNotifRS")]
    public class OTA_HotelInvCountNotifRS : SmartHOTELBase
    {
        [XmlElement(ElementName = "Success")]
        public string Success { get; set; }
        [XmlElement(ElementName = "Errors")]
        public Errors Errors { get; set; }
        [XmlElement(ElementName = "UniqueID")]
        public UniqueID UniqueID { get; set; }
        [XmlAttribute(AttributeName = "EchoToken")]
        public string EchoToken { get; set; }
    }
}
