using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Open or Close for the period.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelAvailNotifRQAvailStatusMessageRestrictionStatus
    {
        [XmlAttribute]
        public string Status { get; set; }
    }
}
