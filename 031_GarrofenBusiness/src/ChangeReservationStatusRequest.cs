/*
 * Implements IRequest rather than IRespondWith, so it declares no result type. It carries the
 * CancellationPreviewDto defined next to GetCancellationPreviewRequest.
 */
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business
{
    public class ChangeReservationStatusRequest : IRequest
    {
        public int ReservationId { get; set; }
        public ReserveringStatus Status { get; set; }
        public decimal? CancelRentPercentage { get; set; }
        public CancellationPreviewDto Preview { get; set; }
        public int UserId { get; set; }
    }
}
