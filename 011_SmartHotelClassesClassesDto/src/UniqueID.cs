using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    /// <summary>
    /// Identifies a reservation or profile at SmartHOTEL.
    /// </summary>
    [XmlRoot(ElementName = "UniqueID")]
    public class UniqueID
    {
        [XmlAttribute(AttributeName = "ID")]
        public string ID { get; set; }
    }
}
