/*
 * Groups a contact's names, addresses, emails, phones and URLs, each in its own wrapper child,
 * plus a SendData attribute. Wrappers left null are omitted, so only the sections that were set
 * appear in the XML.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "ContactInfo")]
    public partial class ContactInfo
    {
        [XmlAttribute(AttributeName = "SendData")]
        public string SendData { get; set; }
        [XmlElement(ElementName = "Names")]
        public Names Names { get; set; }
        [XmlElement(ElementName = "Addresses")]
        public Addresses Addresses { get; set; }
        [XmlElement(ElementName = "Emails")]
        public Emails Emails { get; set; }
        [XmlElement(ElementName = "Phones")]
        public Phones Phones { get; set; }
        [XmlElement(ElementName = "URLs")]
        public URLs URLs { get; set; }
    }
}
