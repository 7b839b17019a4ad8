using System.Collections.Generic;
using Garrofen.Airbnb.Models;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    /// <summary>The Airbnb listings: the one with ListingId, or with a blank id up to Limit of them.</summary>
    public class GetAirBnbListings : IReturn<List<AirbnbListing>>
    {
        public string ListingId { get; set; }
        public int Limit { get; set; }
    }
}
