/*
 * Holds a reservation's repeated HotelReservationID entries and picks one of them. Both getters
 * use the same choice, so their results come from the same entry.
 */
using System.Collections.Generic;
using System.Linq;
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
    [XmlRoot(ElementName = "HotelReservationIDs")]
    public class HotelReservationIDs
    {
        public HotelReservationIDs()
        {
            HotelReservationID = new List<HotelReservationID>();
        }
        [XmlElement(ElementName = "HotelReservationID")]
        public List<HotelReservationID> HotelReservationID { get; set; }

        /// <summary>
        /// Example: entries (Type 14, Value A) then (Type 5, Value B) give B. With no Type 5 entry
        /// the result is A, and an empty list gives null. The type is matched by exact string
        /// comparison.
        /// </summary>
        public string GetReservationId()
        {
            // Prefer the id of type "5", otherwise return the first one
            foreach (var sh in HotelReservationID)
            {
                if (sh.ResID_Type == "5") return sh.ResID_Value;
            }
            var shfirst = HotelReservationID.FirstOrDefault();
            return shfirst?.ResID_Value;
        }

        public string GetReservationSourceContext()
        {
            // Prefer the source context of type "5", otherwise return the first one
            foreach (var sh in HotelReservationID)
            {
                if (sh.ResID_Type == "5") return sh.ResID_SourceContext;
            }
            var shfirst = HotelReservationID.FirstOrDefault();
            return shfirst?.ResID_SourceContext;
        }
    }
}
