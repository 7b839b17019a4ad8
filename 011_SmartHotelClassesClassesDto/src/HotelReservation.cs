/*
 * Maps one HotelReservation element, the unit held by ReservationList. Room stays, guests, global
 * info and services are nested objects. Status, creator and timestamps are attribute strings, so
 * no date parsing happens here. The constructor fills most members, so a newly built reservation
 * writes those child elements and attributes.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "HotelReservation")]
    public class HotelReservation
    {
        /// <summary>
        /// UniqueID and LastModifierID are left null, so they are omitted on output unless set. The
        /// other five attributes start empty and are written as empty attributes.
        /// </summary>
        public HotelReservation()
        {
            RoomStays = new RoomStays();
            ResGuests = new ResGuests();
            ResGlobalInfo = new ResGlobalInfo();
            Services = new Services();
            RoomStayReservation = string.Empty;
            // Timestamps are plain strings; whatever format the caller assigns is written
            // unchanged.
            CreateDateTime = string.Empty;
            LastModifyDateTime = string.Empty;
            CreatorID = string.Empty;
            ResStatus = string.Empty;
        }
        [XmlElement(ElementName = "RoomStays")]
        public RoomStays RoomStays { get; set; }
        [XmlElement(ElementName = "ResGuests")]
        public ResGuests ResGuests { get; set; }
        [XmlElement(ElementName = "ResGlobalInfo")]
        public ResGlobalInfo ResGlobalInfo { get; set; }
        [XmlElement(ElementName = "Services")]
        public Services Services { get; set; }
        [XmlAttribute(AttributeName = "RoomStayReservation")]
        public string RoomStayReservation { get; set; }
        [XmlAttribute(AttributeName = "CreateDateTime")]
        public string CreateDateTime { get; set; }
        [XmlAttribute(AttributeName = "LastModifyDateTime")]
        public string LastModifyDateTime { get; set; }
        [XmlAttribute(AttributeName = "CreatorID")]
        public string CreatorID { get; set; }
        [XmlAttribute(AttributeName = "ResStatus")]
        public string ResStatus { get; set; }
        [XmlElement(ElementName = "UniqueID")]
        public UniqueID UniqueID { get; set; }
        [XmlAttribute(AttributeName = "LastModifierID")]
        public string LastModifierID { get; set; }
    }
}
