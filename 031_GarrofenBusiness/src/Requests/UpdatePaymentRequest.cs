/*
 * Request typed to a Payment, carrying a Payment object itself.
 */
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Requests
{
    public class UpdatePaymentRequest : IRespondWith<Payment>
    {
        public Payment Payment { get; set; }
    }
}
