/*
 * Request typed to a PaymentResult, carrying a reservation guid, an integer amount, a return URL,
 * a description and a redirect id.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class StartPaymentRequest : IRespondWith<PaymentResult>
    {
        public string ResGuid { get; set; }
        public int Amount { get; set; }
        public string ReturnUrl { get; set; }
        public string Description { get; set; }
        public string RedirectId { get; set; }
    }
}
