/*
 * Maps the OTA_ResRetrieveRS reply, which has a Success element and an EchoToken attribute.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_ResRetrieveRS")]
    public class OTA_ResRetrieveRS : SmartHOTELBase
    {
        [XmlElement(ElementName = "Success")]
        public string Success { get; set; }
        /// <summary>
        /// ReservationList and ReservationsList are mapped as separate element names. Whichever
        /// name appears in the XML fills its own property, and the other stays null.
        /// </summary>
        [XmlElement(ElementName = "ReservationList")]
        public ReservationList ReservationList { get; set; }
        [XmlElement(ElementName = "ReservationsList")]
        public ReservationsList ReservationsList { get; set; }
        [XmlAttribute(AttributeName = "EchoToken")]
        public string EchoToken { get; set; }
    }
}
