/*
 * Maps a Price element: a Base child plus NumberOfUnits and seven weekday attributes, all kept as
 * raw strings.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Price")]
    public class Price
    {
        [XmlElement(ElementName = "Base")]
        public Base Base { get; set; }
        [XmlAttribute(AttributeName = "NumberOfUnits")]
        public string NumberOfUnits { get; set; }
        /// <summary>
        /// Each weekday attribute binds only by the exact name given, including Weds and Thur; a
        /// name spelled differently in the XML does not bind and leaves the property null.
        /// </summary>
        [XmlAttribute(AttributeName = "Mon")]
        public string Mon { get; set; }
        [XmlAttribute(AttributeName = "Tue")]
        public string Tue { get; set; }
        [XmlAttribute(AttributeName = "Weds")]
        public string Weds { get; set; }
        [XmlAttribute(AttributeName = "Thur")]
        public string Thur { get; set; }
        [XmlAttribute(AttributeName = "Fri")]
        public string Fri { get; set; }
        [XmlAttribute(AttributeName = "Sat")]
        public string Sat { get; set; }
        [XmlAttribute(AttributeName = "Sun")]
        public string Sun { get; set; }
    }
}
