/*
 * Plain data holder for a stay's arrival and departure dates, an optional id and an available
 * amount.
 */
using System;

namespace Garrofen.Business.Handlers
{
    internal sealed class PossibleStayResults
    {
        public DateTime ArrivalDate { get; set; }
        public DateTime DepartureDate { get; set; }
        public int? ID { get; set; }
        public int AmountAvailable { get; set; }
    }
}
