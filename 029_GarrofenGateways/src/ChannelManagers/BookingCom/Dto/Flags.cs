/*
 * Maps the lowercase flags and flag elements and the lowercase name attribute. XML names are
 * case-sensitive, so this exact casing is needed for them to match.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "flag")]
    public class Flag
    {
        [XmlAttribute(AttributeName = "name")]
        public string Name { get; set; }
    }

    [XmlRoot(ElementName = "flags")]
    public class Flags
    {
        [XmlElement(ElementName = "flag")]
        public List<Flag> Flag { get; set; }
    }

}
