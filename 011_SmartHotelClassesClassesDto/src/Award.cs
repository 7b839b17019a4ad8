/*
 * Maps an Award element that has no children, with Rating and RatingSymbol kept as string
 * attributes.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Award")]
    public partial class Award
    {
        [XmlAttribute(AttributeName = "Rating")]
        public string Rating { get; set; }
        [XmlAttribute(AttributeName = "RatingSymbol")]
        public string RatingSymbol { get; set; }
    }
}
