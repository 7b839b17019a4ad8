/*
 * Holds one CancelPenalty child and a string attribute whose lowercase XML name isPerRoom comes
 * from the attribute, not from the property name.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "CancelPenalties")]
    public partial class CancelPenalties
    {
        [XmlElement(ElementName = "CancelPenalty")]
        public CancelPenalty CancelPenalty { get; set; }
        [XmlAttribute(AttributeName = "isPerRoom")]
        public string IsPerRoom { get; set; }
    }

}
