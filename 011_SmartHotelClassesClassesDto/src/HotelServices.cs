/*
 * Container whose Service list serializes as repeated Service children; there is no constructor,
 * so the list starts null.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "HotelServices")]
    public partial class HotelServices
    {
        [XmlElement(ElementName = "Service")]
        public List<Service> Service { get; set; }
    }
}
