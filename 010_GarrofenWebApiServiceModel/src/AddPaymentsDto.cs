/*
 * Request and response DTOs for adding several payments to reservations in one call. The request
 * holds ReservationId and PaymentViewModel pairs, and the response is an array of
 * AddPaymentResponse. [Obsolete] makes the compiler warn wherever AddPayments is used.
 */
using System;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [HasUserRights("Planbord.Reserveringen.Betalingen", "Planbord.Reserveringen.Betalingen.Wijzigen")]
    [Obsolete]
    [Route("/AddPayments")]
    [Authenticate]
    [OpenDatabase]
    public class AddPayments : IReturn<AddPaymentResponse[]>
    {
        public AddPayment[] Payments { get; set; }
    }

    public class AddPayment
    {
        public int ReservationId { get; set; }
        public PaymentViewModel Payment { get; set; }
    }

    /// <summary>
    /// Each result carries its own ReservationId and ResponseStatus, so an outcome can be matched
    /// to the input entry it belongs to.
    /// </summary>
    public class AddPaymentResponse
    {
        public int ReservationId { get; set; }
        public PaymentViewModel Result { get; set; }
        public ResponseStatus ResponseStatus { get; set; }
    }
}
