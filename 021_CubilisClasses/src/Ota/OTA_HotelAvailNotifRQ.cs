/*
 * XmlSerializer writes this as the root element, with Version as an attribute, POS naming the
 * sender and the status messages as one list.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Availability, rates and restrictions sent to Cubilis.
    /// </summary>
    [XmlRoot(Namespace = "http://www.opentravel.org/OTA/2003/05", IsNullable = false)]
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelAvailNotifRQ
    {
        [XmlAttribute]
        public string Version { get; set; }
        [XmlElement]
        public OTA_HotelAvailNotifRQPOS POS { get; set; }
        /// <summary>
        /// XmlArrayItem wraps the list in an AvailStatusMessages element holding one
        /// AvailStatusMessage child per item.
        /// </summary>
        [XmlArrayItem("AvailStatusMessage", IsNullable = false)]
        public OTA_HotelAvailNotifRQAvailStatusMessage[] AvailStatusMessages { get; set; }
    }
}
