/*
 * Batch of Inventory entries for one hotel. The HotelCode attribute applies to the whole batch,
 * and the list is created empty in the constructor and serializes as repeated Inventory children.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Inventories")]
    public partial class Inventories
    {
        public Inventories()
        {
            Inventory = new List<Inventory>();
        }
        [XmlElement(ElementName = "Inventory")]
        public List<Inventory> Inventory { get; set; }
        [XmlAttribute(AttributeName = "HotelCode")]
        public string HotelCode { get; set; }
    }
}
