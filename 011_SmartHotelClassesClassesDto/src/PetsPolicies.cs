/*
 * Wraps a PetsPolicies element around a single PetsPolicy child, not a list.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "PetsPolicies")]
    public class PetsPolicies
    {
        [XmlElement(ElementName = "PetsPolicy")]
        public PetsPolicy PetsPolicy { get; set; }
    }
}
