using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    /// <summary>
    /// Periode van aan- t/m verrtrekdatum die beschikbaar is voor boekingen
    /// </summary>
    [DataContract]
    public class BookablePeriod
    {
        /// <summary>
        /// Departures starts out empty rather than null. DataContractSerializer does not run this
        /// constructor, so after deserialization the list can still be null.
        /// </summary>
        public BookablePeriod()
        {
            // Lets callers add departures directly after new.
            this.Departures = new List<BookablePeriodeDeparture>();
        }
        /// <summary>
        /// Datum van aankomst
        /// </summary>
        [DataMember]
        public DateTime Arrival { get; set; }
        /// <summary>
        /// De beschikbare vertrekdatums op de aankomstdatum
        /// </summary>
        [DataMember]
        public List<BookablePeriodeDeparture> Departures { get; set; }
    }
}
