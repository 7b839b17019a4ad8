/*
 * One room type a rate plan can be sold for, named by InvTypeCode.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "SellableProduct")]
    public class SellableProduct
    {
        [XmlAttribute(AttributeName = "InvTypeCode")]
        public string InvTypeCode { get; set; }
    }
}
