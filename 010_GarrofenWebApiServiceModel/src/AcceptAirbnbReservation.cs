using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    /// <summary>Accepts the Airbnb booking request ConfirmationId, or declines it when Accepted is false; answers success.</summary>
    public class AcceptAirbnbReservation : IReturn<bool>
    {
        public string ConfirmationId { get; set; }
        public string MessageGuest { get; set; }
        public string Reason { get; set; }
        public bool Accepted { get; set; }
    }
}
