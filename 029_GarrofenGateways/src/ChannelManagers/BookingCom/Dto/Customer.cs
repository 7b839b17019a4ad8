/*
 * Groups a guest's contact data for XmlSerializer: name, telephone and address are nested
 * elements, and the email is plain element text. With no constructor, each property starts as
 * null.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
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
    }
}
