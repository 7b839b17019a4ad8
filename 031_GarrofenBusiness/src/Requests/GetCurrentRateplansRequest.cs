/*
 * Request typed to an IList of Rateplan for an optional arrival, departure and accommodation, with
 * a website-availability flag and a touroperator code.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class GetCurrentRateplansRequest : IRespondWith<IList<Rateplan>>
    {
        private DateTime? arrival;
        private DateTime? departure;

        /// <summary>
        /// IsAvailableOnWebsite is set true here, and this is the only constructor, so every
        /// instance starts with it true unless a caller clears it.
        /// </summary>
        public GetCurrentRateplansRequest(DateTime? arrival, DateTime? departure, int? accommodationId)
        {
            Arrival = arrival;
            Departure = departure;
            AccommodationId = accommodationId;
            IsAvailableOnWebsite = true;
        }

        public DateTime? Arrival
        {
            get => arrival;
            set { arrival = value; }
        }

        public DateTime? Departure
        {
            get => departure;
            set { departure = value; }
        }

        public int? AccommodationId { get; set; }
        public bool IsAvailableOnWebsite { get; set; }
        public string TouroperatorCode { get; set; }
    }
}
