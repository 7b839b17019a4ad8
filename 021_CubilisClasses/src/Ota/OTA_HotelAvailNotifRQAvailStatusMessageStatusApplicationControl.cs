using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Period (Start-End, yyyy-MM-dd), room (InvCode) and rate plan the message applies to.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelAvailNotifRQAvailStatusMessageStatusApplicationControl
    {
        [XmlAttribute]
        public string Start { get; set; }
        [XmlAttribute]
        public string End { get; set; }
        [XmlAttribute]
        public string InvCode { get; set; }
        [XmlAttribute]
        public string RatePlanID { get; set; }
    }
}
