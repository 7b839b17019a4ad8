/*
 * Wrapper holding exactly one BookingRule, created in the constructor so the nested rule and its
 * sub-blocks exist right away.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "BookingRules")]
    public partial class BookingRules
    {
        public BookingRules()
        {
            BookingRule = new BookingRule();
        }
        [XmlElement(ElementName = "BookingRule")]
        public BookingRule BookingRule { get; set; }
    }
}
