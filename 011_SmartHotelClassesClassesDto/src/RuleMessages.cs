/*
 * Groups the RuleMessage elements for one hotel, named by the HotelCode attribute; the list starts
 * empty, so messages can be added right after construction.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "RuleMessages")]
    public class RuleMessages
    {
        public RuleMessages()
        {
            RuleMessage = new List<RuleMessage>();
        }

        [XmlAttribute(AttributeName = "HotelCode")]
        public string HotelCode { get; set; }
        [XmlElement(ElementName = "RuleMessage")]
        public List<RuleMessage> RuleMessage { get; set; }
    }
}
