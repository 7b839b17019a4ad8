using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    /// <summary>
    /// What every SmartHOTEL OTA message carries: the point of sale with the credentials and the
    /// message attributes.
    /// </summary>
    public class SmartHOTELBase
    {
        [XmlElement(ElementName = "POS")]
        public POS POS { get; set; }
        [XmlAttribute(AttributeName = "TimeStamp")]
        public string TimeStamp { get; set; }
        [XmlAttribute(AttributeName = "PrimaryLangID")]
        public string PrimaryLangID { get; set; }
    }
}
