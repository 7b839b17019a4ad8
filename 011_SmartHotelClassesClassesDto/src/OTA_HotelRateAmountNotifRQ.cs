/*
 * Maps an OTA_HotelRateAmountNotifRQ message that carries rate amount messages, an EchoToken
 * attribute and optional TPA_Extensions.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "OTA_HotelRateAmountNotifRQ")]
    public class OTA_HotelRateAmountNotifRQ : SmartHOTELBase
    {
        /// <summary>
        /// POS is inherited from SmartHOTELBase. It and RateAmountMessages start non-null, while
        /// TPA_Extensions and EchoToken stay null and are left out of the output until set.
        /// </summary>
        public OTA_HotelRateAmountNotifRQ()
        {
            POS = new POS();
            RateAmountMessages = new RateAmountMessages();
        }
        [XmlElement(ElementName = "RateAmountMessages")]
        public RateAmountMessages RateAmountMessages { get; set; }
        [XmlAttribute(AttributeName = "EchoToken")]
        public string EchoToken { get; set; }
        [XmlElement(ElementName = "TPA_Extensions")]
        public TPA_Extensions TPA_Extensions { get; set; }
    }
}
