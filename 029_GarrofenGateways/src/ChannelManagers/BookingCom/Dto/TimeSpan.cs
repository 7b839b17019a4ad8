/*
 * Unqualified TimeSpan in this namespace means this class, not System.TimeSpan, and its Duration
 * stays a string.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "TimeSpan")]
    public class TimeSpan
    {
        [XmlAttribute(AttributeName = "Duration")]
        public string Duration { get; set; }
    }
}
