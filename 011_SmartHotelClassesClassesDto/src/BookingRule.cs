/*
 * Maps one BookingRule with a CancelPenalties block, repeated RestrictionStatus children and a
 * LengthsOfStay block. The constructor creates all three up front, so a new rule serializes with
 * empty CancelPenalties and LengthsOfStay elements unless callers fill them or set them to null.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "BookingRule")]
    public partial class BookingRule
    {
        public BookingRule()
        {
            RestrictionStatus = new List<RestrictionStatus>();
            LengthsOfStay = new LengthsOfStay();
            CancelPenalties = new CancelPenalties();
        }
        [XmlElement(ElementName = "CancelPenalties")]
        public CancelPenalties CancelPenalties { get; set; }
        [XmlElement(ElementName = "RestrictionStatus")]
        public List<RestrictionStatus> RestrictionStatus { get; set; }
        [XmlElement(ElementName = "LengthsOfStay")]
        public LengthsOfStay LengthsOfStay { get; set; }
    }
}
