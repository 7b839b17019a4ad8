/*
 * Maps the postal address element of a Booking.com XML message to a class for XmlSerializer.
 * Address lines, city, postal code and names are child elements read as plain text, CountryName
 * and StateProv are nested elements, and Language is an attribute on the Address element itself.
 */
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "Address")]
    public class Address
    {
        [XmlElement(ElementName = "AddressLine")]
        public string AddressLine { get; set; }
        [XmlElement(ElementName = "CityName")]
        public string CityName { get; set; }
        [XmlElement(ElementName = "CountryName")]
        public CountryName CountryName { get; set; }
        [XmlElement(ElementName = "HotelName")]
        public string HotelName { get; set; }
        [XmlElement(ElementName = "PostalCode")]
        public string PostalCode { get; set; }
        [XmlElement(ElementName = "StateProv")]
        public StateProv StateProv { get; set; }
        [XmlElement(ElementName = "CompanyName")]
        public string CompanyName { get; set; }
        [XmlAttribute(AttributeName = "Language")]
        public string Language { get; set; }
    }

}
