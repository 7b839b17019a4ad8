/*
 * Accepts or declines an Airbnb reservation by ConfirmationId, with a reason and a guest message,
 * and is answered with a bool.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class AcceptAirbnbReservationRequest : IRespondWith<bool>
    {
        public string ConfirmationId { get; set; }
        public bool Accepted { get; set; }
        public string Reason { get; set; }
        public string MessageGuest { get; set; }

    }
}
