/*
 * Maps guest counts. Each GuestCount keeps its Count, Age and AgeQualifyingCode attribute strings,
 * and GuestCounts gathers the repeated entries. The container's constructor creates an empty list,
 * so counts can be added directly, and with no entries it serializes with no GuestCount children.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "GuestCount")]
    public class GuestCount
    {
        [XmlAttribute(AttributeName = "Count")]
        public string Count { get; set; }
        [XmlAttribute(AttributeName = "Age")]
        public string Age { get; set; }
        [XmlAttribute(AttributeName = "AgeQualifyingCode")]
        public string AgeQualifyingCode { get; set; }
    }

    [XmlRoot(ElementName = "GuestCounts")]
    public class GuestCounts
    {
        public GuestCounts()
        {
            GuestCount = new List<GuestCount>();
        }

        [XmlElement(ElementName = "GuestCount")]
        public List<GuestCount> GuestCount { get; set; }
    }

}
