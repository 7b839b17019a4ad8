/*
 * Holds two shapes of the same payment-completion data: a request typed to a PaymentResult, and a
 * StorageQueueMessage subclass with the same three fields but no QueueMessage flag.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Gateways.Interfaces.StorageQueue;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class CompletePaymentRequest : IRespondWith<PaymentResult>
    {
        public string PaymentId { get; set; }
        public bool IsCcv { get; set; }
        public bool IsCreditCardConfirmation { get; set; }
        public bool QueueMessage { get; set; }
    }

    public class CompletePaymentMessage: StorageQueueMessage
    {
        public string PaymentId { get; set; }
        public bool IsCcv { get; set; }
        public bool IsCreditCardConfirmation { get; set; }
    }
}
