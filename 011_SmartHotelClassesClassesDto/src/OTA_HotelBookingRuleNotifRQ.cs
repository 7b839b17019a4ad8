/*
 * Root message carrying RuleMessages, an optional TPA_Extensions block and an EchoToken attribute
 * on top of SmartHOTELBase. The constructor creates RuleMessages so callers can add rule content
 * at once, while TPA_Extensions stays null and is omitted unless set.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_HotelBookingRuleNotifRQ")]
    public class OTA_HotelBookingRuleNotifRQ : SmartHOTELBase
    {
        public OTA_HotelBookingRuleNotifRQ()
        {
            RuleMessages = new RuleMessages();
        }

        [XmlElement(ElementName = "RuleMessages")]
        public RuleMessages RuleMessages { get; set; }

        [XmlAttribute(AttributeName = "EchoToken")]
        public string EchoToken { get; set; }

        [XmlElement(ElementName = "TPA_Extensions")]
        public TPA_Extensions TPA_Extensions { get; set; }
    }
}
