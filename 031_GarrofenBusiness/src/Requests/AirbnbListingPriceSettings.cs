/*
 * Same shape again, using ListingPriceSettings for both payload and result; UpdateSettings
 * defaults to false.
 */
using Garrofen.Airbnb.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class AirbnbListingPriceSettings : IRespondWith<ListingPriceSettings>
    {
        public string ListingId { get; set; }

        public ListingPriceSettings Settings { get; set; }

        public bool UpdateSettings { get; set; }
    }
}
