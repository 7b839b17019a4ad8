/*
 * Request typed to a PaymentResult, selected by a single string Id.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class GetPaymentInfoRequest : IRespondWith<PaymentResult>
    {
        public string Id { get; set; }
    }
}
