/*
 * Maps an OTA_ReadRQ message whose ReadRequests wraps a single HotelReadRequest.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_ReadRQ")]
    public class OTA_ReadRQ : SmartHOTELBase
    {
        /// <summary>
        /// POS comes from SmartHOTELBase. POS, ReadRequests and ReservationType start non-null, so
        /// a new request writes them, while EchoToken is omitted until set.
        /// </summary>
        public OTA_ReadRQ()
        {
            POS = new POS();
            ReadRequests = new ReadRequests();
            ReservationType = string.Empty;
        }
        [XmlElement(ElementName = "ReadRequests")]
        public ReadRequests ReadRequests { get; set; }
        [XmlAttribute(AttributeName = "ReservationType")]
        public string ReservationType { get; set; }
        [XmlAttribute(AttributeName = "EchoToken")]
        public string EchoToken { get; set; }
    }
}
