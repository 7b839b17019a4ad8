/*
 * Changes one payment, answered with a bool. Unlike AddPaymentRequest, the ExternalId here is a
 * required int.
 */
using Garrofen.Messaging.Interfaces;
using System;

namespace Garrofen.Business
{
    public class ChangePaymentRequest : IRespondWith<bool>
    {
        public int ExternalId { get; set; }
        public decimal Amount { get; set; }
        public string Description { get; set; }
        public int PaymentMethod { get; set; }
        public DateTime PayDate { get; set; }
    }
}
