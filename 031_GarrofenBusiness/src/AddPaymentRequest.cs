/*
 * Describes one payment to record and is answered with a bool. Amount, PaymentMethodId and PayDate
 * are plain value types and so are always present, while every identifier is nullable or a string
 * and may be left unset.
 */
using Garrofen.Messaging.Interfaces;
using System;

namespace Garrofen.Business
{
    public class AddPaymentRequest : IRespondWith<bool>
    {
        public int? ReservationId { get; set; }
        public int? InvoiceNumber { get; set; }
        public string TargetPayTransactionId { get; set; }
        public decimal Amount { get; set; }
        public string Description { get; set; }
        public int PaymentMethodId { get; set; }
        public DateTime PayDate { get; set; }
        public int? ExternalId { get; set; }
        public int? ReservationNumber { get; set; }
        public string ExternalReservationNumber { get; set; }
        /// <summary>
        /// Nullable bool, so it has three states: null, true and false.
        /// </summary>
        public bool? CheckExisting { get; set; }
    }
}
