/*
 * Holds a reservation's guests as repeated ResGuest elements; the list is empty, not null, after
 * construction.
 */
using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "ResGuests")]
    public class ResGuests
    {
        public ResGuests()
        {
            ResGuest = new List<ResGuest>();
        }

        [XmlElement(ElementName = "ResGuest")]
        public List<ResGuest> ResGuest { get; set; }
    }
}
