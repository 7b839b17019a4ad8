/*
 * Wraps a Phones element around a single Phone child rather than a list.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Phones")]
    public class Phones
    {
        [XmlElement(ElementName = "Phone")]
        public Phone Phone { get; set; }
    }
}
