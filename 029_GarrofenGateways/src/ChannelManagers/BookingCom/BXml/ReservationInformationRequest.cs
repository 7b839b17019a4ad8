/*
 * XML body for a request root that holds one id element, for use with XmlSerializer.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.BXml
{
    [XmlRoot(ElementName = "request")]
    public class ReservationInformationRequest
    {
        [XmlElement(ElementName = "id")]
        public string Id { get; set; }
    }
}
