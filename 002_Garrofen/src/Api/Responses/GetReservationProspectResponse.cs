using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
    /// <summary>
    /// A reservation prospect: the fields of the base reservation response plus the departure dates
    /// open to it.
    /// </summary>
    [DataContract]
    public class GetReservationProspectResponse: BaseReservationResponse
    {
        /// <summary>
        /// Calls the base constructor, so whatever it sets up also applies here.
        /// </summary>
        public GetReservationProspectResponse() : base()
        {
        }

        /// <summary>
        /// Maximale vertrekdatum zonder iets anders aan te passen
        /// </summary>

        [DataMember]
        public List<DateTime> PossibleDepartures;
    }
}
