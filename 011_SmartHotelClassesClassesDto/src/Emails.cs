/*
 * Holds one Email child as a plain string, not a list.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Emails")]
    public partial class Emails
    {
        [XmlElement(ElementName = "Email")]
        public string Email { get; set; }
    }
}
