/*
 * XmlSerializer shapes for a reservations reply: reservation entries with a hotel id, plus an
 * optional fault and warnings that each carry code and string attributes.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace Garrofen.Gateways.ChannelManagers.BookingCom.BXml
{
    [XmlRoot(ElementName = "warning")]
    public class Warning
    {
        [XmlAttribute(AttributeName = "code")]
        public string Code { get; set; }
        [XmlAttribute(AttributeName = "string")]
        public string String { get; set; }
    }

    [XmlRoot(ElementName = "warnings")]
    public class Warnings
    {
        /// <summary>
        /// Repeated warning elements sit directly under warnings, with no extra wrapper element.
        /// </summary>
        [XmlElement(ElementName = "warning")]
        public List<Warning> Warning { get; set; }
    }

    [XmlRoot(ElementName = "fault")]
    public class Fault
    {
        [XmlAttribute(AttributeName = "code")]
        public string Code { get; set; }
        [XmlAttribute(AttributeName = "string")]
        public string String { get; set; }
    }    

    [XmlRoot(ElementName = "reservation")]
    public class Reservation
    {
        [XmlElement(ElementName = "hotel_id")]
        public string HotelId { get; set; }
    }

    [XmlRoot(ElementName = "reservations")]
    public class ReservationInformationResponse
    {
        /// <summary>
        /// Reservation elements appear unwrapped under the root, one list entry each.
        /// </summary>
        [XmlElement(ElementName = "reservation")]
        public List<Reservation> Reservation { get; set; }
        /// <summary>
        /// Left null when the reply has no fault element, and Warnings behaves the same way.
        /// </summary>
        [XmlElement(ElementName = "fault")]
        public Fault Fault { get; set; }
        [XmlElement(ElementName = "warnings")]
        public Warnings Warnings { get; set; }
    }
}
