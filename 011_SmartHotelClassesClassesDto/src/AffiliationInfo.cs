/*
 * Maps an AffiliationInfo element that carries only a SendAwards attribute, kept as text.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "AffiliationInfo")]
    public partial class AffiliationInfo
    {
        [XmlAttribute(AttributeName = "SendAwards")]
        public string SendAwards { get; set; }
    }
}
