/*
 * Maps one Rate element: per-guest base amounts, a Base child, cancel policies, and EffectiveDate
 * and RatePlanCode attributes.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Rate")]
    public class Rate
    {
        /// <summary>
        /// Only BaseByGuestAmts is created up front, so it is written even when empty, while Base
        /// and CancelPolicies are omitted until assigned.
        /// </summary>
        public Rate()
        {
            BaseByGuestAmts = new BaseByGuestAmts();
        }
        [XmlElement(ElementName = "BaseByGuestAmts")]
        public BaseByGuestAmts BaseByGuestAmts { get; set; }
        [XmlElement(ElementName = "Base")]
        public Base Base { get; set; }
        [XmlElement(ElementName = "CancelPolicies")]
        public CancelPolicies CancelPolicies { get; set; }
        [XmlAttribute(AttributeName = "EffectiveDate")]
        public string EffectiveDate { get; set; }
        [XmlAttribute(AttributeName = "RatePlanCode")]
        public string RatePlanCode { get; set; }
    }
}
