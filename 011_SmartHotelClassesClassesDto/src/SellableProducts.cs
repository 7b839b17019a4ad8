using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    /// <summary>
    /// The room types a rate plan can be sold for.
    /// </summary>
    [XmlRoot(ElementName = "SellableProducts")]
    public class SellableProducts
    {
        public SellableProducts()
        {
            SellableProduct = new List<SellableProduct>();
        }

        [XmlElement(ElementName = "SellableProduct")]
        public List<SellableProduct> SellableProduct { get; set; }
    }
}
