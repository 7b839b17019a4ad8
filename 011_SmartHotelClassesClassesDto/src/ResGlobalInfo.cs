/*
 * Maps the reservation-wide ResGlobalInfo XML element: property data, reservation ids, period,
 * profiles, guarantee, total and comments, each as a nested element.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    /// <summary>
    /// Reservation-wide data. Every part is created up front; a sender sets the parts it must leave out to null.
    /// </summary>
    [XmlRoot(ElementName = "ResGlobalInfo")]
    public class ResGlobalInfo
    {
        /// <summary>
        /// Because every part starts non-null, XmlSerializer writes each as an element, empty if
        /// unfilled; only a part set to null is left out of the output.
        /// </summary>
        public ResGlobalInfo()
        {
            BasicPropertyInfo = new BasicPropertyInfo();
            HotelReservationIDs = new HotelReservationIDs();
            TimeSpan = new DateTimeSpan();
            Profiles = new Profiles();
            Guarantee = new Guarantee();
            // Total uses the shared Base type, as RoomStay.Total does.
            Total = new Base();
            Comments = new Comments();
        }

        [XmlElement(ElementName = "BasicPropertyInfo")]
        public BasicPropertyInfo BasicPropertyInfo { get; set; }
        [XmlElement(ElementName = "HotelReservationIDs")]
        public HotelReservationIDs HotelReservationIDs { get; set; }
        [XmlElement(ElementName = "TimeSpan")]
        public DateTimeSpan TimeSpan { get; set; }
        [XmlElement(ElementName = "Profiles")]
        public Profiles Profiles { get; set; }
        [XmlElement(ElementName = "Guarantee")]
        public Guarantee Guarantee { get; set; }
        [XmlElement(ElementName = "Total")]
        public Base Total { get; set; }
        [XmlElement(ElementName = "Comments")]
        public Comments Comments { get; set; }
    }
}
