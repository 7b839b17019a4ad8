/*
 * Maps a CardType element described only by its Description attribute.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "CardType")]
    public partial class CardType
    {
        [XmlAttribute(AttributeName = "Description")]
        public string Description { get; set; }
    }
}
