/*
 * Container element that holds exactly one AdditionalGuestAmount child, not a list of them.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "AdditionalGuestAmounts")]
    public partial class AdditionalGuestAmounts
    {
        [XmlElement(ElementName = "AdditionalGuestAmount")]
        public AdditionalGuestAmount AdditionalGuestAmount { get; set; }
    }
}
