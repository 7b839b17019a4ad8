/*
 * Asks for a cancellation preview of one reservation at a rent percentage, returned as a
 * CancellationPreviewDto with totals and CancellationLineDto entries. The same DTO type also
 * travels inward through Preview, both here and in ChangeReservationStatusRequest.
 * CalculateLineIndex is nullable, so it can be left unset.
 */
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;

namespace Garrofen.Business
{
    public class GetCancellationPreviewRequest : IRespondWith<CancellationPreviewDto>
    {
        public int ReservationId { get; set; }
        public decimal CancelRentPercentage { get; set; }
        public bool ShouldRecalculatePreviouslyCancelled { get; set; }
        public int? CalculateLineIndex { get; set; }
        public CancellationPreviewDto Preview { get; set; }
    }

    public class CancellationPreviewDto
    {
        public decimal TotalOriginal { get; set; }
        public decimal Paid { get; set; }
        public decimal CancellationAmount { get; set; }
        /// <summary>
        /// Computed on each read from two stored values. For example, TotalOriginal 400 plus
        /// CancellationAmount 100 gives 500; Paid and Total play no part.
        /// </summary>
        public decimal AmountToBePaidByGuest => TotalOriginal + CancellationAmount;
        public decimal Total { get; set; }
        public int? ReservationIdCancellation { get; set; }
        public int ReservationIdOriginal { get; set; }
        public IEnumerable<CancellationLineDto> CancellationLines { get; set; }
    }

    public class CancellationLineDto
    {
        public bool CancelLine { get; set; }
        public string Description { get; set; }
        public decimal CancellationAmount { get; set; }
        /// <summary>
        /// Same rule per line: OriginalAmount 80 plus CancellationAmount 20 gives 100, whatever
        /// CancelLine holds.
        /// </summary>
        public decimal AmountToBePaidByGuest => OriginalAmount + CancellationAmount;
        public int OriginalReservationLineId { get; set; }
        public decimal OriginalAmount { get; set; }
        public decimal OriginalAmountExcludingTax { get; set; }
        public int? ExtraCostId { get; set; }
        public int? AccommodationId { get; set; }
        public int? ArrangementAccommodationId { get; set; }
    }
}
