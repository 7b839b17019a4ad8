using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    /// <summary>
    /// What every SmartHOTEL OTA message carries: the point of sale with the credentials and the
    /// message attributes.
    /// </summary>
    public class SmartHOTELBase
    {
        /// <summary>
        /// Every request gets its POS here: GetClient writes the credentials into POS.Source of
        /// whichever request it is handed.
        /// </summary>
        public SmartHOTELBase()
        {
            POS = new POS();
        }

        [XmlElement(ElementName = "POS")]
        public POS POS { get; set; }
        [XmlAttribute(AttributeName = "TimeStamp")]
        public string TimeStamp { get; set; }
        [XmlAttribute(AttributeName = "PrimaryLangID")]
        public string PrimaryLangID { get; set; }
    }
}
