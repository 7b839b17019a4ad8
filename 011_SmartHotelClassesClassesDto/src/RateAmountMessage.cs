/*
 * Maps one RateAmountMessage with a StatusApplicationControl child, its Rates and a LocatorID
 * attribute.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "RateAmountMessage")]
    public class RateAmountMessage
    {
        /// <summary>
        /// Both children start non-null so a caller can fill them directly. LocatorID stays null
        /// and is left out until set.
        /// </summary>
        public RateAmountMessage()
        {
            StatusApplicationControl = new StatusApplicationControl();
            Rates = new Rates();
        }
        [XmlElement(ElementName = "StatusApplicationControl")]
        public StatusApplicationControl StatusApplicationControl { get; set; }
        [XmlElement(ElementName = "Rates")]
        public Rates Rates { get; set; }
        [XmlAttribute(AttributeName = "LocatorID")]
        public string LocatorID { get; set; }
    }
}
