using Garrofen.Airbnb.Models;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    /// <summary>Creates or updates the Airbnb listing of accommodation ObjectID; answers the listing's id.</summary>
    public class CreateUpdateAirbnbListingContent : IReturn<string>
    {
        public int ObjectID { get; set; }
        public AirbnbListing ListingSettings { get; set; }
    }
}
