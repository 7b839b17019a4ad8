/*
 * Maps a Date element whose Value attribute holds the date as unparsed text.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Date")]
    public partial class Date
    {
        [XmlAttribute(AttributeName = "Value")]
        public string Value { get; set; }
    }
}
