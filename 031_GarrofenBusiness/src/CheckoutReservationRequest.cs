/*
 * Carries one string, Emailhcontrol, and declares no result type.
 */
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class CheckoutReservationRequest : IRequest
    {
        public string Emailhcontrol { get; set; }
    }
}
