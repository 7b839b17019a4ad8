/*
 * Pairs a Profile with a UniqueID child inside a ProfileInfo element; either is null when absent.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "ProfileInfo")]
    public class ProfileInfo
    {
        [XmlElement(ElementName = "Profile")]
        public Profile Profile { get; set; }
        [XmlElement(ElementName = "UniqueID")]
        public UniqueID UniqueID { get; set; }
    }
}
