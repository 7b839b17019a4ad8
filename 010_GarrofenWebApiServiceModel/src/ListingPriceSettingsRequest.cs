using Garrofen.Airbnb.Models;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    /// <summary>Reads a listing's price settings from the web API, or with UpdateSettings stores Settings; answers the settings it then holds.</summary>
    public class ListingPriceSettingsRequest : IReturn<ListingPriceSettings>
    {
        public string ListingId { get; set; }
        public ListingPriceSettings Settings { get; set; }
        public bool UpdateSettings { get; set; }
    }
}
