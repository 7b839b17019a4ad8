/*
 * Maps a Phone element whose tech type, country access code, area code and number are separate
 * attribute strings.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Phone")]
    public class Phone
    {
        [XmlAttribute(AttributeName = "PhoneTechType")]
        public string PhoneTechType { get; set; }
        [XmlAttribute(AttributeName = "CountryAccessCode")]
        public string CountryAccessCode { get; set; }
        [XmlAttribute(AttributeName = "AreaCityCode")]
        public string AreaCityCode { get; set; }
        /// <summary>
        /// This class keeps the parts apart and does not join them into one number.
        /// </summary>
        [XmlAttribute(AttributeName = "PhoneNumber")]
        public string PhoneNumber { get; set; }
    }
}
