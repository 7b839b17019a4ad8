/*
 * Result of submitting a reservation: a Reservering plus three Targetpay strings, all null until
 * set.
 */
using Garrofen.Data.Models;

namespace Garrofen.Business.Requests
{
    public class SubmitReservationResult
    {
        public Reservering Reservering { get; set; }

        public string TargetpayUrl { get; set; }
        public string TargetpayResultCode { get; set; }
        public string TargetpayTransactionId { get; set; }
    }
}
