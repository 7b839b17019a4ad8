/*
 * One Inventory entry pairing a StatusApplicationControl with an InvCounts block. The constructor
 * creates both, so callers can set fields on them directly after construction.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Inventory")]
    public class Inventory
    {
        public Inventory()
        {
            StatusApplicationControl = new StatusApplicationControl();
            InvCounts = new InvCounts();
        }
        [XmlElement(ElementName = "StatusApplicationControl")]
        public StatusApplicationControl StatusApplicationControl { get; set; }
        [XmlElement(ElementName = "InvCounts")]
        public InvCounts InvCounts { get; set; }
    }
}
