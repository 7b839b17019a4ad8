/*
 * Same shape as the availability request, using ListingBookingSettings for both payload and
 * result.
 */
using Garrofen.Airbnb.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class AirbnbListingBookingSettings : IRespondWith<ListingBookingSettings>
    {
        public string ListingId { get; set; }

        public ListingBookingSettings Settings { get; set; }

        public bool UpdateSettings { get; set; }
    }
}
