/*
 * Carries only the HotelCode attribute of a BasicPropertyInfo element, as a string.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "BasicPropertyInfo")]
    public class BasicPropertyInfo
    {
        [XmlAttribute(AttributeName = "HotelCode")]
        public string HotelCode { get; set; }
    }

}
