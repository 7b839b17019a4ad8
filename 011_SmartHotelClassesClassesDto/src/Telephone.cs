/*
 * XML shape of a Telephone element, holding its PhoneNumber attribute as text.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Telephone")]
    public class Telephone
    {
        [XmlAttribute(AttributeName = "PhoneNumber")]
        public string PhoneNumber { get; set; }
    }
}
