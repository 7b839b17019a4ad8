/*
 * Wrapper holding a single Address child rather than a list of addresses.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Addresses")]
    public partial class Addresses
    {
        [XmlElement(ElementName = "Address")]
        public Address Address { get; set; }
    }
}
