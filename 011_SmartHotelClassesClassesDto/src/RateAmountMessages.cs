/*
 * Groups RateAmountMessage entries, repeated directly under the element, with a HotelCode
 * attribute.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "RateAmountMessages")]
    public class RateAmountMessages
    {
        /// <summary>
        /// Starts with an empty list so messages can be added at once. HotelCode stays null and is
        /// omitted until set.
        /// </summary>
        public RateAmountMessages()
        {
            RateAmountMessage = new List<RateAmountMessage>();
        }
        [XmlElement(ElementName = "RateAmountMessage")]
        public List<RateAmountMessage> RateAmountMessage { get; set; }
        [XmlAttribute(AttributeName = "HotelCode")]
        public string HotelCode { get; set; }
    }
}
