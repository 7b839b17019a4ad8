/*
 * Maps the OTA_HotelAvailNotifRS reply, in which a Success element or an Errors element reports
 * the outcome.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_HotelAvailNotifRS")]
    public class OTA_HotelAvailNotifRS : SmartHOTELBase
    {
        [XmlElement(ElementName = "Success")]
        public string Success { get; set; }
        [XmlElement(ElementName = "Errors")]
        public Errors Errors { get; set; }

        /// <summary>
        /// Because it is placed in the xmlns namespace, this attribute is written as the xmlns:xsi
        /// namespace declaration rather than as ordinary data.
        /// </summary>
        [XmlAttribute(AttributeName = "xsi", Namespace = "http://www.w3.org/2000/xmlns/")]
        public string Xsi { get; set; }
    }
}
