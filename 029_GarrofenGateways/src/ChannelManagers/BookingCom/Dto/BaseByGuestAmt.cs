/*
 * Maps per-guest-count prices. Each BaseByGuestAmt element keeps its amount, decimal places, guest
 * count and currency as attribute strings, and BaseByGuestAmts gathers the repeated entries in
 * document order. The container's constructor creates an empty list, so a new instance can be
 * filled directly and, until entries are added, serializes with no children.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "BaseByGuestAmt")]
    public class BaseByGuestAmt
    {
        [XmlAttribute(AttributeName = "AmountAfterTax")]
        public string AmountAfterTax { get; set; }
        [XmlAttribute(AttributeName = "DecimalPlaces")]
        public string DecimalPlaces { get; set; }
        [XmlAttribute(AttributeName = "NumberOfGuests")]
        public string NumberOfGuests { get; set; }
        [XmlAttribute(AttributeName = "CurrencyCode")]
        public string CurrencyCode { get; set; }
    }

    [XmlRoot(ElementName = "BaseByGuestAmts")]
    public class BaseByGuestAmts
    {
        public BaseByGuestAmts()
        {
            BaseByGuestAmt = new List<BaseByGuestAmt>();
        }

        [XmlElement(ElementName = "BaseByGuestAmt")]
        public List<BaseByGuestAmt> BaseByGuestAmt { get; set; }
    }
}
