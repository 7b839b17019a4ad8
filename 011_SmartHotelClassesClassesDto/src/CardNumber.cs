/*
 * Maps a CardNumber element whose PlainText child carries the number as a plain string.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "CardNumber")]
    public partial class CardNumber
    {
        [XmlElement(ElementName = "PlainText")]
        public string PlainText { get; set; }
    }
}
