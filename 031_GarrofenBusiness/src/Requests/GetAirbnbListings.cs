/*
 * Asks for a list of AirbnbListing using a listing id and an int Limit, which defaults to 0.
 */
using Garrofen.Airbnb.Models;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business.Requests
{
    public class GetAirbnbListings : IRespondWith<List<AirbnbListing>>
    {
        public string ListingId { get; set; }

        public int Limit { get; set; }
    }
}
