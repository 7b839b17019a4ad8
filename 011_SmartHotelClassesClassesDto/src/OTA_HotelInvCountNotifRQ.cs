/*
 * Root message whose Inventories batch is created in the constructor, so callers add Inventory
 * entries straight to its list. TPA_Extensions stays null and is omitted unless set, and EchoToken
 * is written as an attribute.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_HotelInvCountNotifRQ")]
    public class OTA_HotelInvCountNotifRQ : SmartHOTELBase
    {
        public OTA_HotelInvCountNotifRQ()
        {
            Inventories = new Inventories();
        }
        [XmlElement(ElementName = "Inventories")]
        public Inventories Inventories { get; set; }
        [XmlAttribute(AttributeName = "EchoToken")]
        public string EchoToken { get; set; }
        [XmlElement(ElementName = "TPA_Extensions")]
        public TPA_Extensions TPA_Extensions { get; set; }
    }
}
