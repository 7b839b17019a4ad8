/*
 * Request typed to a PaymentResult that identifies the payment only by its PaymentId.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class ConfirmCreditCardRequest : IRespondWith<PaymentResult>
    {
        public string PaymentId { get; set; }
    }
}
