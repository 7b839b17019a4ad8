/*
 * Wraps a Profiles element around a single ProfileInfo child rather than a list.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Profiles")]
    public class Profiles
    {
        [XmlElement(ElementName = "ProfileInfo")]
        public ProfileInfo ProfileInfo { get; set; }
    }
}
