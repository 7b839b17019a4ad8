/*
 * Maps a HotelReservationID element whose five ResID_ attributes hold the reservation's date,
 * type, source, value and source context as raw strings. ResID_Date is not parsed, so its format
 * is whatever the caller supplies.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "HotelReservationID")]
    public partial class HotelReservationID
    {
        [XmlAttribute(AttributeName = "ResID_Date")]
        public string ResID_Date { get; set; }
        [XmlAttribute(AttributeName = "ResID_Type")]
        public string ResID_Type { get; set; }
        [XmlAttribute(AttributeName = "ResID_Source")]
        public string ResID_Source { get; set; }
        [XmlAttribute(AttributeName = "ResID_Value")]
        public string ResID_Value { get; set; }
        [XmlAttribute(AttributeName = "ResID_SourceContext")]
        public string ResID_SourceContext { get; set; }
    }
}
