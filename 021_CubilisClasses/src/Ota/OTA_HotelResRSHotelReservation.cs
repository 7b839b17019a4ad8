/*
 * Read from each HotelReservation element of the answer; every value arrives as a string, so dates
 * and status need parsing before use.
 */
using System.Xml.Serialization;

namespace CubilisClasses
{
    /// <summary>
    /// One reservation: its ID (CreatorID), creation time, status, rooms, services and guest data.
    /// </summary>
    [XmlType(AnonymousType = true, Namespace = "http://www.opentravel.org/OTA/2003/05")]
    public class OTA_HotelResRSHotelReservation
    {
        [XmlAttribute]
        public string CreatorID { get; set; }
        [XmlAttribute]
        public string CreateDateTime { get; set; }
        [XmlAttribute]
        public string ResStatus { get; set; }
        /// <summary>
        /// RoomStays and Services are wrapped lists: a RoomStays element holding RoomStay children,
        /// and a Services element holding Service children.
        /// </summary>
        [XmlArrayItem("RoomStay", IsNullable = false)]
        public OTA_HotelResRSHotelReservationRoomStay[] RoomStays { get; set; }
        [XmlArrayItem("Service", IsNullable = false)]
        public OTA_HotelResRSHotelReservationService[] Services { get; set; }
        /// <summary>
        /// A single element covering the whole reservation rather than one room.
        /// </summary>
        [XmlElement]
        public OTA_HotelResRSHotelReservationResGlobalInfo ResGlobalInfo { get; set; }
    }
}
