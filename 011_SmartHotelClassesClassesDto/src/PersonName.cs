/*
 * Maps a PersonName element whose GivenName and Surname children are read as plain strings.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "PersonName")]
    public class PersonName
    {
        [XmlElement(ElementName = "GivenName")]
        public string GivenName { get; set; }
        [XmlElement(ElementName = "Surname")]
        public string Surname { get; set; }
    }
}
