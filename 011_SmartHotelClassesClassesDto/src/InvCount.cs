/*
 * Maps an InvCount element whose Count and CountType are string attributes, so counts are neither
 * parsed nor range-checked here.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "InvCount")]
    public partial class InvCount
    {
        [XmlAttribute(AttributeName = "Count")]
        public string Count { get; set; }
        [XmlAttribute(AttributeName = "CountType")]
        public string CountType { get; set; }
    }
}
