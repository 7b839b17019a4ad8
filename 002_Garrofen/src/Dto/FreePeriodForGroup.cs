using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Same shape as FreePeriod, but for groups and without ParkID.
    /// </summary>
    [DataContract]
    public class FreePeriodForGroup
    {
        /// <summary>
        /// Departures is empty after new. Deserialized instances do not run this constructor.
        /// </summary>
        public FreePeriodForGroup()
        {
            Departures = new List<DepartureForGroup>();
        }
        /// <summary>
        /// The arrival date all Departures belong to.
        /// </summary>
        [DataMember]
        public DateTime Arrival { get; set; }
        [DataMember]
        public List<DepartureForGroup> Departures { get; set; }
        /// <summary>
        /// Is er bepaald onderdeel van een park, te gebruiken zonder eigenaarstoken
        /// </summary>
        [DataMember]
        public string ParkApiKey { get; set; }
        /// <summary>
        /// Logo of the park of this period.
        /// </summary>
        [DataMember]
        public string ParkLogo { get; set; }
    }
}
