/*
 * Maps a Name element with one GivenName string child.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    public partial class Name
    {
        [XmlElement(ElementName = "GivenName")]
        public string GivenName { get; set; }
    }
}
