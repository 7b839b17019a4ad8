/*
 * Maps reservation data for XmlSerializer: a HotelReservation with its room stays, services,
 * guests, extensions and global info, the reservation ID records, and the list containers for
 * reservations and modifications. HotelResModify reuses the whole HotelReservation layout under a
 * different element name, so modification messages deserialize into the same shape. The
 * HotelReservation constructor creates four child objects in advance, so they serialize as
 * elements even when empty, while TPA_Extensions stays null and is omitted unless set.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.Dto
{
    [XmlRoot(ElementName = "HotelReservation")]
    public class HotelReservation
    {
        public HotelReservation()
        {
            RoomStays = new RoomStays();
            Services = new Services();
            ResGuests = new ResGuests();
            ResGlobalInfo = new ResGlobalInfo();
        }

        [XmlElement(ElementName = "RoomStays")]
        public RoomStays RoomStays { get; set; }
        [XmlElement(ElementName = "Services")]
        public Services Services { get; set; }
        [XmlElement(ElementName = "ResGuests")]
        public ResGuests ResGuests { get; set; }
        [XmlElement(ElementName = "TPA_Extensions")]
        public TPA_Extensions TPA_Extensions { get; set; }
        [XmlElement(ElementName = "ResGlobalInfo")]
        public ResGlobalInfo ResGlobalInfo { get; set; }
        /// <summary>
        /// Kept as the raw attribute text; no date parsing happens here.
        /// </summary>
        [XmlAttribute(AttributeName = "LastModifyDateTime")]
        public string LastModifyDateTime { get; set; }
    }

    [XmlRoot(ElementName = "HotelReservationID")]
    public class HotelReservationID
    {
        public HotelReservationID()
        {

        }

        /// <summary>
        /// Every part of a reservation ID is an attribute string on one HotelReservationID element.
        /// </summary>
        [XmlAttribute(AttributeName = "ResID_Date")]
        public string ResID_Date { get; set; }
        [XmlAttribute(AttributeName = "ResID_Type")]
        public string ResID_Type { get; set; }
        [XmlAttribute(AttributeName = "ResID_Source")]
        public string ResID_Source { get; set; }
        [XmlAttribute(AttributeName = "ResID_Value")]
        public string ResID_Value { get; set; }
        [XmlAttribute(AttributeName = "ResID_SourceContext")]
        public string ResID_SourceContext { get; set; }
    }

    [XmlRoot(ElementName = "HotelReservationIDs")]
    public class HotelReservationIDs
    {
        [XmlElement(ElementName = "HotelReservationID")]
        public List<HotelReservationID> HotelReservationID { get; set; }
    }

    [XmlRoot(ElementName = "HotelReservations")]
    public class HotelReservations
    {
        [XmlElement(ElementName = "HotelReservation")]
        public List<HotelReservation> HotelReservation { get; set; }
    }

    [XmlRoot(ElementName = "HotelResModifies")]
    public class HotelResModifies
    {
        [XmlElement(ElementName = "HotelResModify")]
        public List<HotelResModify> HotelResModify { get; set; }
    }

    /// <summary>
    /// The XmlRoot name applies only when this type is the document root; inside HotelResModifies,
    /// the XmlElement name on the list sets the element name.
    /// </summary>
    [XmlRoot(ElementName = "HotelResModify")]
    public class HotelResModify : HotelReservation
    {

    }
}
