/*
 * Root OTA_CancelRS message that adds a Success element, an EchoToken attribute and a list of
 * UniqueID children to SmartHOTELBase. The response can therefore carry several identifiers where
 * the request carries one.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_CancelRS")]
    public class OTA_CancelRS : SmartHOTELBase
    {
        [XmlElement(ElementName = "Success")]
        public string Success { get; set; }
        [XmlElement(ElementName = "UniqueID")]
        public List<UniqueID> UniqueID { get; set; }
        [XmlAttribute(AttributeName = "EchoToken")]
        public string EchoToken { get; set; }
    }
}
