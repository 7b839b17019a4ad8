/*
 * XML wrapper whose repeated SpecialRequest child elements are read straight into one list.
 */
using System.Xml.Serialization;
using System.Collections.Generic;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "SpecialRequests")]
    public class SpecialRequests
    {
        [XmlElement(ElementName = "SpecialRequest")]
        public List<SpecialRequest> SpecialRequest { get; set; }
    }
}
