/*
 * Wraps an Errors element that holds a single Error object rather than a list.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Errors")]
    public class Errors
    {
        [XmlElement(ElementName = "Error")]
        public Error Error { get; set; }
    }
}
