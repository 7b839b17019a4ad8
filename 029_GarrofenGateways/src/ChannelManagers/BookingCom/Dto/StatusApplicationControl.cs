/*
 * XML element that holds, as attribute strings, a Start to End range, room and rate-plan codes, a
 * rate tier and per-weekday values, with nothing parsed into dates or flags.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "StatusApplicationControl")]
    public class StatusApplicationControl
    {
        /// <summary>
        /// Start and End stay strings, so whoever reads them has to check their date format and
        /// validity.
        /// </summary>
        [XmlAttribute(AttributeName = "Start")]
        public string Start { get; set; }
        [XmlAttribute(AttributeName = "End")]
        public string End { get; set; }
        [XmlAttribute(AttributeName = "InvTypeCode")]
        public string InvTypeCode { get; set; }
        [XmlAttribute(AttributeName = "RatePlanCode")]
        public string RatePlanCode { get; set; }
        [XmlAttribute(AttributeName = "RateTier")]
        public string RateTier { get; set; }
        [XmlAttribute(AttributeName = "Mon")]
        public string Mon { get; set; }
        [XmlAttribute(AttributeName = "Tue")]
        public string Tue { get; set; }
        [XmlAttribute(AttributeName = "Wed")]
        public string Wed { get; set; }
        /// <summary>
        /// Wed and Weds are separate attributes mapped to separate properties, so a reader must
        /// check both spellings to get Wednesday's value.
        /// </summary>
        [XmlAttribute(AttributeName = "Weds")]
        public string Weds { get; set; }
        [XmlAttribute(AttributeName = "Thur")]
        public string Thur { get; set; }
        /// <summary>
        /// Thur and Thu likewise fill different properties.
        /// </summary>
        [XmlAttribute(AttributeName = "Thu")]
        public string Thu { get; set; }
        [XmlAttribute(AttributeName = "Fri")]
        public string Fri { get; set; }
        [XmlAttribute(AttributeName = "Sat")]
        public string Sat { get; set; }
        [XmlAttribute(AttributeName = "Sun")]
        public string Sun { get; set; }
    }
}
