/*
 * Root response with the same Success, Errors, UniqueID and EchoToken members as the inventory
 * response, plus an Xsi string property.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_HotelRateAmountNotifRS")]
    public class OTA_HotelRateAmountNotifRS : SmartHOTELBase
    {
        [XmlElement(ElementName = "Success")]
        public string Success { get; set; }
        [XmlElement(ElementName = "Errors")]
        public Errors Errors { get; set; }
        /// <summary>
        /// Declared in the reserved xmlns namespace, so the attribute it names is the xmlns:xsi
        /// namespace declaration, held as a string.
        /// </summary>
        [XmlAttribute(AttributeName = "xsi", Namespace = "http://www.w3.org/2000/xmlns/")]
        public string Xsi { get; set; }
        [XmlElement(ElementName = "UniqueID")]
        public UniqueID UniqueID { get; set; }
        [XmlAttribute(AttributeName = "EchoToken")]
        public string EchoToken { get; set; }
    }
}
