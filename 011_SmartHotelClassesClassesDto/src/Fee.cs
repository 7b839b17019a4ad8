/*
 * Maps a Fee element whose only content is a MealPlanCode attribute.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Fee")]
    public partial class Fee
    {
        [XmlAttribute(AttributeName = "MealPlanCode")]
        public string MealPlanCode { get; set; }
    }

}
