using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    /// <summary>
    /// One booking rule for the period of its StatusApplicationControl; BookingRules is created up front.
    /// </summary>
    [XmlRoot(ElementName = "RuleMessage")]
    public class RuleMessage
    {
        public RuleMessage()
        {
            BookingRules = new BookingRules();
        }

        [XmlElement(ElementName = "StatusApplicationControl")]
        public StatusApplicationControl StatusApplicationControl { get; set; }
        [XmlElement(ElementName = "BookingRules")]
        public BookingRules BookingRules { get; set; }
    }
}
