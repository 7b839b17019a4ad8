using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    /// <summary>
    /// An extra service, either of the hotel or booked with a reservation (then with its price).
    /// </summary>
    [XmlRoot(ElementName = "Service")]
    public class Service
    {
        [XmlAttribute(AttributeName = "ID")]
        public string ID { get; set; }
        [XmlAttribute(AttributeName = "ServiceInventoryCode")]
        public string ServiceInventoryCode { get; set; }
        [XmlAttribute(AttributeName = "ServicePricingType")]
        public string ServicePricingType { get; set; }
        [XmlElement(ElementName = "ServiceDetails")]
        public ServiceDetails ServiceDetails { get; set; }
        [XmlElement(ElementName = "Price")]
        public Price Price { get; set; }
    }
}
