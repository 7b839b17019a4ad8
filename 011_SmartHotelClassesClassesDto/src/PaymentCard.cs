/*
 * Maps a PaymentCard element. The holder name is child-element text, while type, code, number,
 * expiry and series code are attribute strings.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "PaymentCard")]
    public class PaymentCard
    {
        [XmlElement(ElementName = "CardHolderName")]
        public string CardHolderName { get; set; }
        [XmlAttribute(AttributeName = "CardType")]
        public string CardType { get; set; }
        [XmlAttribute(AttributeName = "CardCode")]
        public string CardCode { get; set; }
        /// <summary>
        /// Card number and expiry are kept as raw strings; this class does not check their format.
        /// </summary>
        [XmlAttribute(AttributeName = "CardNumber")]
        public string CardNumber { get; set; }
        [XmlAttribute(AttributeName = "ExpireDate")]
        public string ExpireDate { get; set; }
        [XmlAttribute(AttributeName = "SeriesCode")]
        public string SeriesCode { get; set; }
    }
}
