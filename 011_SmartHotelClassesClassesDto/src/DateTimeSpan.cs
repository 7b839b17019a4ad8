using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    /// <summary>
    /// Start and end dates as the strings received (yyyy-MM-dd).
    /// </summary>
    [XmlRoot(ElementName = "DateTimeSpan")]
    public class DateTimeSpan
    {
        [XmlAttribute(AttributeName = "Start")]
        public string Start { get; set; }
        [XmlAttribute(AttributeName = "End")]
        public string End { get; set; }
    }
}
