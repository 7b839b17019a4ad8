/*
 * One room-to-guest reference; RPH matches a ResGuest.ResGuestRPH value.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "ResGuestRPH")]
    public class ResGuestRPH
    {
        [XmlAttribute(AttributeName = "RPH")]
        public string RPH { get; set; }
    }
}
