/*
 * Sends a PostAirbnbListing for one object id and is answered with a string.
 */
using Garrofen.Airbnb.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class CreateUpdateListingContent : IRespondWith<string>
    {
        public int ObjectId { get; set; }
        public PostAirbnbListing AirbnbListing { get; set; }
    }
}
