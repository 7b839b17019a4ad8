using System.Collections.Generic;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    /// <summary>
    /// References to the guests (ResGuest.ResGuestRPH) staying in the room.
    /// </summary>
    [XmlRoot(ElementName = "ResGuestRPHs")]
    public class ResGuestRPHs
    {
        public ResGuestRPHs()
        {
            ResGuestRPH = new List<ResGuestRPH>();
        }

        [XmlElement(ElementName = "ResGuestRPH")]
        public List<ResGuestRPH> ResGuestRPH { get; set; }
    }
}
