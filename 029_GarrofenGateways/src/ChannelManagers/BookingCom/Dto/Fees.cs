/*
 * Maps fees: Fees collects repeated Fee elements, and each Fee has an Amount attribute string and
 * an optional Description child element.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "Fee")]
    public class Fee
    {
        [XmlAttribute(AttributeName = "Amount")]
        public string Amount { get; set; }
        [XmlElement(ElementName = "Description")]
        public Description Description { get; set; }
    }

    [XmlRoot(ElementName = "Fees")]
    public class Fees
    {
        [XmlElement(ElementName = "Fee")]
        public List<Fee> Fee { get; set; }
    }

}
