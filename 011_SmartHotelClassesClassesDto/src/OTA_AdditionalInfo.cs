/*
 * Maps an OTA_AdditionalInfo message that adds a CommissionPayableAmount child to the members it
 * inherits from SmartHOTELBase.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_AdditionalInfo")]
    public class OTA_AdditionalInfo : SmartHOTELBase
    {
        [XmlElement(ElementName = "CommissionPayableAmount")]
        public CommissionPayableAmount CommissionPayableAmount { get; set; }

    }
}
