/*
 * Maps one AvailStatusMessage entry with its status control block, repeated restriction children,
 * an optional LengthsOfStay block and two string attributes. The constructor pre-creates the
 * control object and an empty restriction list, so callers can fill them without null checks.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "AvailStatusMessage")]
    public class AvailStatusMessage
    {
        public AvailStatusMessage()
        {
            StatusApplicationControl = new StatusApplicationControl();
            RestrictionStatus = new List<RestrictionStatus>();
            // Left null, so no LengthsOfStay element is written unless a caller assigns one.
            LengthsOfStay = null;
        }
        [XmlElement(ElementName = "StatusApplicationControl")]
        public StatusApplicationControl StatusApplicationControl { get; set; }
        [XmlAttribute(AttributeName = "BookingLimit")]
        public string BookingLimit { get; set; }
        [XmlAttribute(AttributeName = "LocatorID")]
        public string LocatorID { get; set; }
        [XmlElement(ElementName = "RestrictionStatus")]
        public List<RestrictionStatus> RestrictionStatus { get; set; }
        [XmlElement(ElementName = "LengthsOfStay")]
        public LengthsOfStay LengthsOfStay { get; set; }
    }
}
