using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Vertrekdatum voor een periode die beschikbaar is voor een boeking
    /// </summary>
    [DataContract]
    public class PossibleDeparture
    {
        /// <summary>
        /// The start date the departures below belong to.
        /// </summary>
        [DataMember]
        public DateTime Startdate { get; set; }
        /// <summary>
        /// Every departure date possible from Startdate. The list can be null because no
        /// constructor fills it.
        /// </summary>
        [DataMember]
        public List<DateTime> Departures { get; set; }
    }
}
