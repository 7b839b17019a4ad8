/*
 * Wrapper holding one CancelPenalty child, the same type that CancelPenalties uses.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "CancelPolicy")]
    public partial class CancelPolicy
    {
        [XmlElement(ElementName = "CancelPenalty")]
        public CancelPenalty CancelPenalty { get; set; }
    }
}
