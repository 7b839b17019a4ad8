/*
 * Request typed to a List of Reservering for one owner and year, limited to a set of accommodation
 * ids.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class FetchReservationsForOwnerRequest : IRespondWith<List<Reservering>>
    {
        /// <summary>
        /// All three values are get-only and set only here; the ids are kept as the IEnumerable
        /// passed in, so a lazy sequence is evaluated only when AccommodationIds is enumerated.
        /// </summary>
        public FetchReservationsForOwnerRequest(IEnumerable<int> accommdationIds, int year, int ownerId)
        {
            AccommodationIds = accommdationIds;
            Year = year;
            OwnerId = ownerId;
        }

        public IEnumerable<int> AccommodationIds { get; }
        public int Year { get; }
        public int OwnerId { get; }
    }
}
