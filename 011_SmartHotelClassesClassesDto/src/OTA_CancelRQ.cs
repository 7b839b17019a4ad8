/*
 * Root OTA_CancelRQ message that adds one UniqueID child and an EchoToken attribute to what
 * SmartHOTELBase maps.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_CancelRQ")]
    public class OTA_CancelRQ : SmartHOTELBase
    {
        [XmlElement(ElementName = "UniqueID")]
        public UniqueID UniqueID { get; set; }
        [XmlAttribute(AttributeName = "EchoToken")]
        public string EchoToken { get; set; }
    }
}
