/*
 * Maps one LengthOfStay element whose Time and MinMaxMessageType are string attributes; Time is
 * not parsed as a number.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "LengthOfStay")]
    public partial class LengthOfStay
    {
        [XmlAttribute(AttributeName = "Time")]
        public string Time { get; set; }
        [XmlAttribute(AttributeName = "MinMaxMessageType")]
        public string MinMaxMessageType { get; set; }
    }
}
