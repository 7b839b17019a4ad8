using Garrofen.Airbnb.Models;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    /// <summary>Reads a listing's availability settings, or with UpdateSettings stores Settings; answers the settings it then holds.</summary>
    public class ListingAvailabilitySettings : IReturn<AvailabilitySetting>
    {
        public string ListingId { get; set; }
        public AvailabilitySetting Settings { get; set; }
        public bool UpdateSettings { get; set; }
    }
}
