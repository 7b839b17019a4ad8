using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    /// <summary>
    /// Opens or closes a restriction (Master, Arrival, Departure) for the period of its message.
    /// </summary>
    [XmlRoot(ElementName = "RestrictionStatus")]
    public class RestrictionStatus
    {
        [XmlAttribute(AttributeName = "Status")]
        public string Status { get; set; }
        [XmlAttribute(AttributeName = "Restriction")]
        public string Restriction { get; set; }
    }
}
