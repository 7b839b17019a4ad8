/*
 * An arrival date with the departures that can follow it, plus park details. The constructor
 * starts Departures as an empty list, so code that builds a period in memory can add departures
 * without a null check.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public class FreePeriod
    {
        public FreePeriod()
        {
            Departures = new List<DeparturePeriod>();
        }
        [DataMember]
        public DateTime Arrival { get; set; }
        [DataMember]
        public List<DeparturePeriod> Departures { get; set; }
        /// <summary>
        /// Is er bepaald onderdeel van een park, te gebruiken zonder eigenaarstoken
        /// </summary>
        [DataMember]
        public string ParkApiKey { get; set; }
        [DataMember]
        public string ParkLogo { get; set; }
        [DataMember]
        public int? ParkID { get; set; }
    }
}
