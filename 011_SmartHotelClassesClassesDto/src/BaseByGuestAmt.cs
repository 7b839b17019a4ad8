/*
 * Maps one BaseByGuestAmt element whose AmountAfterTax, DecimalPlaces, NumberOfGuests and
 * AgeQualifyingCode are string attributes. Nothing is validated, so NumberOfGuests may hold any
 * text and is not compared with other entries.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "BaseByGuestAmt")]
    public partial class BaseByGuestAmt
    {
        [XmlAttribute(AttributeName = "AmountAfterTax")]
        public string AmountAfterTax { get; set; }
        [XmlAttribute(AttributeName = "DecimalPlaces")]
        public string DecimalPlaces { get; set; }
        [XmlAttribute(AttributeName = "NumberOfGuests")]
        public string NumberOfGuests { get; set; }
        [XmlAttribute(AttributeName = "AgeQualifyingCode")]
        public string AgeQualifyingCode { get; set; }
    }
}
