/*
 * Maps a Customer element. Name, telephone and address come in as nested element objects, the
 * email as child-element text, and Gender as an attribute.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Customer")]
    public class Customer
    {
        [XmlElement(ElementName = "PersonName")]
        public PersonName PersonName { get; set; }
        [XmlElement(ElementName = "Telephone")]
        public Telephone Telephone { get; set; }
        [XmlElement(ElementName = "Email")]
        public string Email { get; set; }
        [XmlElement(ElementName = "Address")]
        public Address Address { get; set; }
        /// <summary>
        /// A missing Gender attribute leaves this property null.
        /// </summary>
        [XmlAttribute(AttributeName = "Gender")]
        public string Gender { get; set; }
    }
}
