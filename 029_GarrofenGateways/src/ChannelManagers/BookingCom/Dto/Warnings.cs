/*
 * Holds one Warning child only, not a list of them.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "Warnings")]
    public class Warnings
    {
        [XmlElement(ElementName = "Warning")]
        public Warning Warning { get; set; }
    }
}
