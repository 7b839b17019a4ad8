/*
 * Container whose Amenity list serializes as repeated Amenity children placed directly inside
 * Amenities.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "Amenities")]
    public partial class Amenities
    {
        [XmlElement(ElementName = "Amenity")]
        public List<Amenity> Amenity { get; set; }
    }

}
