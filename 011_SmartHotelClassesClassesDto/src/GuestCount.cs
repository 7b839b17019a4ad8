/*
 * Maps one GuestCount element. Count and AgeQualifyingCode are attribute strings, so the count is
 * not parsed as a number here.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "GuestCount")]
    public class GuestCount
    {
        [XmlAttribute(AttributeName = "Count")]
        public string Count { get; set; }
        [XmlAttribute(AttributeName = "AgeQualifyingCode")]
        public string AgeQualifyingCode { get; set; }
    }
}
