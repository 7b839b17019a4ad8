/*
 * Maps a Cash element that carries only a CashIndicator attribute, kept as text.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Cash")]
    public partial class Cash
    {
        [XmlAttribute(AttributeName = "CashIndicator")]
        public string CashIndicator { get; set; }
    }
}
