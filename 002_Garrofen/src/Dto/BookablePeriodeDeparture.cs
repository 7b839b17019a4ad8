using System;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Vertrekdatum voor een periode die beschikbaar is voor een boeking
    /// </summary>
    [DataContract]
    public class BookablePeriodeDeparture
    {
        /// <summary>
        /// Refers to the price entry that gives this departure its price.
        /// </summary>
        [DataMember]
        public int PriceId { get; set; }
        /// <summary>
        /// A departure date that can be booked for the arrival of the enclosing BookablePeriod.
        /// </summary>
        [DataMember]
        public DateTime Departure { get; set; }
        /// <summary>
        /// How many objects can be booked for this arrival and departure pair.
        /// </summary>
        [DataMember]
        public int ObjectCount { get; set; }
    }
}
