/*
 * Maps an error list from a Booking.com reply. Errors holds each repeated Error, and every Error
 * keeps its type, code, status, short text and record ID as attribute strings. No constructor
 * creates the list, so a new Errors has it null.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "Error")]
    public class Error
    {
        [XmlAttribute(AttributeName = "Type")]
        public string Type { get; set; }
        [XmlAttribute(AttributeName = "Code")]
        public string Code { get; set; }
        [XmlAttribute(AttributeName = "Status")]
        public string Status { get; set; }
        [XmlAttribute(AttributeName = "ShortText")]
        public string ShortText { get; set; }
        [XmlAttribute(AttributeName = "RecordID")]
        public string RecordID { get; set; }
    }

    [XmlRoot(ElementName = "Errors")]
    public class Errors
    {
        [XmlElement(ElementName = "Error")]
        public List<Error> Error { get; set; }
    }
}
