/*
 * One service name; XmlText maps the element's text content, not an attribute.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "ServiceName")]
    public class ServiceName
    {
        [XmlText]
        public string Text { get; set; }
    }
}
