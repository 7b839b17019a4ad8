using System;
using System.ComponentModel.DataAnnotations.Schema;
using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
    /// <summary>
    /// State of one payment attempt for a reservation at the payment provider (or a terminal,
    /// then with ReserveringPaymentStatusTerminal).
    /// </summary>
    public class ReserveringPaymentStatus : IBusinessEntity, IDatumtijdLaatstGewijzigd, ICreatedOn
    {
        public int ID { get; set; }
        public string PaymentId { get; set; }
        public bool Success { get; set; }
        public bool? Pending { get; set; }
        public string RedirectId { get; set; }
        public int ReservationId { get; set; }
        public decimal? Amount { get; set; }
        public string PaymentError { get; set; }
        public string PaymentUrl { get; set; }
        public string WebhookUrl { get; set; }
        public string ReturnUrl { get; set; }
        public string VaultToken { get; set; }
        public DateTime? CreatedOn { get; set; }
        public DateTime? DatumtijdLaatstGewijzigd { get; set; }

        public virtual Reservering Reservering { get; set; }
        public virtual ReserveringPaymentStatusTerminal ReserveringPaymentStatusTerminal { get; set; }

        /// <summary>The payment's order at the provider: its payment id.</summary>
        [NotMapped] public string OrderID => PaymentId;
        /// <summary>The reference the payment was started with: its redirect id.</summary>
        [NotMapped] public string TransactionReference => RedirectId;
        /// <summary>Where the payment was made: a terminal or online.</summary>
        [NotMapped] public string BetalingGateway => ReserveringPaymentStatusTerminal != null ? "Terminal" : "Online";
    }
}
