/*
 * Maps length-of-stay rules. Each LengthOfStay keeps its Time and MinMaxMessageType attribute
 * strings, and LengthsOfStay gathers them along with an ArrivalDateBased attribute on the
 * container. The constructor creates the list so rules can be added directly.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "LengthOfStay")]
    public class LengthOfStay
    {
        [XmlAttribute(AttributeName = "Time")]
        public string Time { get; set; }
        [XmlAttribute(AttributeName = "MinMaxMessageType")]
        public string MinMaxMessageType { get; set; }
    }

    [XmlRoot(ElementName = "LengthsOfStay")]
    public class LengthsOfStay
    {
        public LengthsOfStay()
        {
            LengthOfStay = new List<LengthOfStay>();
        }

        [XmlElement(ElementName = "LengthOfStay")]
        public List<LengthOfStay> LengthOfStay { get; set; }
        [XmlAttribute(AttributeName = "ArrivalDateBased")]
        public string ArrivalDateBased { get; set; }
    }

}
