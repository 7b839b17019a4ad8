/*
 * Maps a postal Address element whose parts are plain string child elements, plus an optional
 * TPA_Extensions child. Values pass through the serializer unchanged, and any member left null is
 * omitted from the output.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Address")]
    public partial class Address
    {
        [XmlElement(ElementName = "StreetNmbr")]
        public string StreetNmbr { get; set; }
        [XmlElement(ElementName = "PostalCode")]
        public string PostalCode { get; set; }
        [XmlElement(ElementName = "CityName")]
        public string CityName { get; set; }
        [XmlElement(ElementName = "CountryName")]
        public string CountryName { get; set; }
        [XmlElement(ElementName = "CompanyName")]
        public string CompanyName { get; set; }
        [XmlElement(ElementName = "AddressLine")]
        public string AddressLine { get; set; }
        [XmlElement(ElementName = "StateProv")]
        public string StateProv { get; set; }
        [XmlElement(ElementName = "TPA_Extensions")]
        public TPA_Extensions TPA_Extensions { get; set; }
        /// <summary>
        /// FormattedInd is written as an attribute rather than a child element and stays a string,
        /// so whatever flag text the caller sets is sent unchanged.
        /// </summary>
        [XmlAttribute(AttributeName = "FormattedInd")]
        public string FormattedInd { get; set; }
    }
}
