/*
 * Collects each repeated Amenity child element as one string, in document order, with no wrapper
 * element around each item.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "Amenities")]
    public class Amenities
    {
        [XmlElement(ElementName = "Amenity")]
        public List<string> Amenity { get; set; }
    }
}
