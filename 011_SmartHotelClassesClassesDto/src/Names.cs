/*
 * Wrapper holding a single Name child, not a list.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Names")]
    public partial class Names
    {
        [XmlElement(ElementName = "Name")]
        public Name Name { get; set; }
    }
}
