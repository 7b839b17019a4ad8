/*
 * Maps cancellation penalties. CancelPenalties holds each repeated CancelPenalty, and each penalty
 * keeps its policy code and its From and Until values as attribute strings, plus optional
 * AmountPercent and Deadline child elements. No constructor creates the list, so a newly built
 * CancelPenalties has it null.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "CancelPenalties")]
    public class CancelPenalties
    {
        [XmlElement(ElementName = "CancelPenalty")]
        public List<CancelPenalty> CancelPenalty { get; set; }
    }

    [XmlRoot(ElementName = "CancelPenalty")]
    public class CancelPenalty
    {
        [XmlElement(ElementName = "AmountPercent")]
        public AmountPercent AmountPercent { get; set; }
        [XmlAttribute(AttributeName = "PolicyCode")]
        public string PolicyCode { get; set; }
        [XmlAttribute(AttributeName = "From")]
        public string From { get; set; }
        [XmlAttribute(AttributeName = "Until")]
        public string Until { get; set; }
        [XmlElement(ElementName = "Deadline")]
        public Deadline Deadline { get; set; }
    }

}
