/*
 * Request models for updating a listing: UpdateSyncCategory and PostAirbnbListing share the route
 * /listings/{id}/, and PostAirbnbDescriptions sends a list of descriptions to
 * /listing_descriptions/{id}/, with ServiceStack filling {id} from an id property.
 */
using ServiceStack;
using System.Runtime.Serialization;

namespace Garrofen.Airbnb.Models
{
    [DataContract]
    [Route("/listings/{id}/")]
    public class UpdateSyncCategory
    {
        [DataMember]
        public string synchronization_category { get; set; }
        [DataMember]
        public string id { get; set; }
    }

    [DataContract]
    [Route("/listings/{id}/")]
    public class PostAirbnbListing : AirbnbListing
    {

    }

    [DataContract]
    [Route("/listing_descriptions/{id}/")]
    public class PostAirbnbDescriptions
    {
        [DataMember]
        public string id { get; set; }
        [DataMember]
        public System.Collections.Generic.List<ListingDescription> listing_descriptions { get; set; }
    }
}
