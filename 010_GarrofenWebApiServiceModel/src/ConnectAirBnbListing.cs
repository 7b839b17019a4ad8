using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    /// <summary>Connects Airbnb listing ListingId; Syncall asks for a full synchronisation.</summary>
    public class ConnectAirBnbListing : IReturn<bool>
    {
        public string ListingId { get; set; }
        public bool Syncall { get; set; }
    }
}
