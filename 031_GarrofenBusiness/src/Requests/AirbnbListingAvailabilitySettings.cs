/*
 * Carries a listing id, an AvailabilitySetting and an UpdateSettings flag, and is answered with an
 * AvailabilitySetting.
 */
using Garrofen.Airbnb.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class AirbnbListingAvailabilitySettings : IRespondWith<AvailabilitySetting>
    {
        public string ListingId { get; set; }

        public AvailabilitySetting Settings { get; set; }

        public bool UpdateSettings { get; set; }
    }
}
