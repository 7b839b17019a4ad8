/*
 * Models the departure dates open from one arrival date. PossibleStay keeps PossibleDepartureStay
 * items in a serialized list and in DeparturesDict, which is keyed by a date and an int pair, has
 * no DataMember and stays out of the contract.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto
{
    [DataContract]
    public class PossibleStay
    {
        public PossibleStay()
        {
            DeparturesDict = new Dictionary<(DateTime, int), PossibleDepartureStay>();
            Departures = new List<PossibleDepartureStay>();
        }
        [DataMember]
        public DateTime Arrival { get; set; }

        [DataMember]
        public List<PossibleDepartureStay> Departures { get; set; }

        public Dictionary<(DateTime, int), PossibleDepartureStay> DeparturesDict { get; set; }
    }

    [DataContract]
    public class PossibleDepartureStay
    {
        public PossibleDepartureStay(DateTime departure, int id, int amountAvailable)
        {
            Departure = departure;
            Id = id;
            AmountAvailable = amountAvailable;
        }

        [DataMember]
        public DateTime Departure { get; set; }
        /// <summary>
        /// Id, AmountAvailable and Roomplaced have no DataMember, so Departure is the only member
        /// in the contract. The constructor sets every member except Roomplaced.
        /// </summary>
        public int Id { get; set; }
        public int AmountAvailable { get; set; }

        public bool Roomplaced { get; set; }
    }

    [DataContract]
    public class PossibleDepartures
    {
        [DataMember]
        public DateTime Arrival { get; set; }

        [DataMember]
        public List<DateTime> Departures { get; set; }
    }
}
