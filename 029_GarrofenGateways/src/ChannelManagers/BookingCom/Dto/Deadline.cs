/*
 * Keeps the Time attribute of a Deadline element as an unparsed string.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "Deadline")]
    public class Deadline
    {
        [XmlAttribute(AttributeName = "Time")]
        public string Time { get; set; }
    }

}
