using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// One period of one room (and rate plan): units bookable, best rates, length-of-stay rules and open/closed status.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelAvailNotifRQAvailStatusMessage
    {
        [XmlAttribute]
        public string BookingLimit { get; set; }
        [XmlElement]
        public OTA_HotelAvailNotifRQAvailStatusMessageStatusApplicationControl StatusApplicationControl { get; set; }
        [XmlArrayItem("BestAvailableRate", IsNullable = false)]
        public OTA_HotelAvailNotifRQAvailStatusMessageBestAvailableRate[] BestAvailableRates { get; set; }
        [XmlArrayItem("LengthOfStay", IsNullable = false)]
        public OTA_HotelAvailNotifRQAvailStatusMessageLengthOfStay[] LengthsOfStay { get; set; }
        [XmlElement]
        public OTA_HotelAvailNotifRQAvailStatusMessageRestrictionStatus RestrictionStatus { get; set; }
    }
}
