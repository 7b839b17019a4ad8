using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// Reservations from Cubilis; Xml keeps the raw answer (not serialised).
    /// </summary>
    [XmlRoot(Namespace = "http://www.opentravel.org/OTA/2003/05", IsNullable = false)]
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRS
    {
        [XmlIgnore]
        public string Xml { get; set; }
        [XmlArrayItem("HotelReservation", IsNullable = false)]
        public OTA_HotelResRSHotelReservation[] HotelReservations { get; set; }
    }
}
