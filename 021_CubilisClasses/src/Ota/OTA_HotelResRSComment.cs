using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// A remark; Name Partner names the booking source, GuestViewable true marks the guest's own text.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRSComment
    {
        [XmlAttribute]
        public string Name { get; set; }
        [XmlAttribute]
        public string GuestViewable { get; set; }
        [XmlElement]
        public string Text { get; set; }
    }
}
