using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    /// <summary>Cancels the Airbnb booking ConfirmationId with a message to Airbnb and one to the guest; answers success.</summary>
    public class CancelAirbnbReservation : IReturn<bool>
    {
        public string ConfirmationId { get; set; }
        public string MessageAirbnb { get; set; }
        public string MessageGuest { get; set; }
        public string Reason { get; set; }
        public string SubReason { get; set; }
    }
}
