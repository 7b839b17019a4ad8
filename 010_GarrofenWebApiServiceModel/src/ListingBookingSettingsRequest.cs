using Garrofen.Airbnb.Models;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    /// <summary>Reads a listing's booking settings, or with UpdateSettings stores Settings; answers the settings it then holds.</summary>
    public class ListingBookingSettingsRequest : IReturn<ListingBookingSettings>
    {
        public string ListingId { get; set; }
        public ListingBookingSettings Settings { get; set; }
        public bool UpdateSettings { get; set; }
    }
}
