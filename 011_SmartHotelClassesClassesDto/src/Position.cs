/*
 * Maps a Position element whose Latitude and Longitude attributes stay strings, so coordinates are
 * not parsed or range-checked here.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Position")]
    public class Position
    {
        [XmlAttribute(AttributeName = "Latitude")]
        public string Latitude { get; set; }
        [XmlAttribute(AttributeName = "Longitude")]
        public string Longitude { get; set; }
    }
}
