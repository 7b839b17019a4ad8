/*
 * Request typed to a PaymentResult, identifying the payment by reservation guid and a check
 * redirect id.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class CheckPaymentRequest : IRespondWith<PaymentResult>
    {
        public string ResGuid { get; set; }
        public string CheckRedirectId { get; set; }
    }
}
