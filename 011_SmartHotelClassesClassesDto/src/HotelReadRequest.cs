/*
 * Maps the HotelReadRequest element that ReadRequests wraps, carrying a HotelCode attribute plus
 * TPA_Extensions and SelectionCriteria children.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "HotelReadRequest")]
    public class HotelReadRequest
    {
        /// <summary>
        /// Every member starts non-null, so a freshly built request writes an empty HotelCode
        /// attribute and both child elements instead of omitting them.
        /// </summary>
        public HotelReadRequest()
        {
            TPA_Extensions = new TPA_Extensions();
            HotelCode = string.Empty;
            SelectionCriteria = new SelectionCriteria();
        }
        [XmlElement(ElementName = "TPA_Extensions")]
        public TPA_Extensions TPA_Extensions { get; set; }
        [XmlAttribute(AttributeName = "HotelCode")]
        public string HotelCode { get; set; }
        [XmlElement(ElementName = "SelectionCriteria")]
        public SelectionCriteria SelectionCriteria { get; set; }
    }
}
