/*
 * Maps one CancelPenalty whose policy code and NonRefundable flag are string attributes and whose
 * description, deadline and amount are child elements. Any member left null is omitted when
 * serialized.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "CancelPenalty")]
    public partial class CancelPenalty
    {
        [XmlElement(ElementName = "AmountPercent")]
        public string AmountPercent { get; set; }
        [XmlElement(ElementName = "PenaltyDescription")]
        public PenaltyDescription PenaltyDescription { get; set; }
        [XmlAttribute(AttributeName = "PolicyCode")]
        public string PolicyCode { get; set; }
        [XmlAttribute(AttributeName = "NonRefundable")]
        public string NonRefundable { get; set; }
        [XmlElement(ElementName = "Deadline")]
        public Deadline Deadline { get; set; }
    }
}
