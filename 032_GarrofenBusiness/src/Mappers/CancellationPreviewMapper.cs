/*
 * Converts cancellation previews between the domain CancellationPreview and the transport
 * CancellationPreviewDto, in both directions, as extension methods. A zero CancellationId in the
 * domain model becomes a null ReservationIdCancellation in the DTO, and a null turns back into
 * zero. Each line is flattened from its underlying ReserveringRegel into plain id and price
 * fields. On the way back, a ReserveringRegel is rebuilt from only those fields, so a round trip
 * keeps just the six line properties listed plus the line's amount and cancel flag.
 */
using System.Linq;
using Garrofen.Data.Models;
using Garrofen.ReserveringsProgramma.Controllers;

namespace Garrofen.Business.Mappers;

public static class CancellationPreviewMapper
{
    /// <summary>
    /// The line projection is not materialised, so Lines is read only when the DTO's
    /// CancellationLines sequence is enumerated.
    /// </summary>
    public static CancellationPreviewDto MapToDto(this CancellationPreview cancellationPreview)
    {
        return new CancellationPreviewDto
        {
            TotalOriginal = cancellationPreview.TotalOriginal,
            Paid = cancellationPreview.Payed,
            CancellationAmount = cancellationPreview.CancellationAmount,
            Total = cancellationPreview.Total,

            ReservationIdCancellation = cancellationPreview.CancellationId == 0
                ? (int?)null
                : cancellationPreview.CancellationId,

            ReservationIdOriginal = cancellationPreview.ReserveringToCancel,

            CancellationLines = cancellationPreview.Lines.Select(x => new CancellationLineDto
            {
                CancelLine = x.CancelLine,
                Description = x.Description,
                CancellationAmount = x.CancellationAmount,
                OriginalReservationLineId = x.Line.ID,
                OriginalAmount = x.Line.PrijsInclusief,
                OriginalAmountExcludingTax = x.Line.PrijsExclusief,
                ExtraCostId = x.Line.Extrakosten,
                AccommodationId = x.Line.Accommodatie,
                ArrangementAccommodationId = x.Line.ArrangementAccommodatieID
            })
        };
    }

    /// <summary>
    /// Any ReserveringRegel property not copied here keeps its default value on the rebuilt line.
    /// </summary>
    public static CancellationPreview MapFromDto(this CancellationPreviewDto cancellationPreview)
    {
        return new CancellationPreview
        {
            TotalOriginal = cancellationPreview.TotalOriginal,
            Payed = cancellationPreview.Paid,
            CancellationAmount = cancellationPreview.CancellationAmount,
            Total = cancellationPreview.Total,

            CancellationId = cancellationPreview.ReservationIdCancellation ?? 0,
            ReserveringToCancel = cancellationPreview.ReservationIdOriginal,

            Lines = cancellationPreview.CancellationLines.Select(x => new CancellationLine(new ReserveringRegel
            {
                ID = x.OriginalReservationLineId,
                PrijsInclusief = x.OriginalAmount,
                PrijsExclusief = x.OriginalAmountExcludingTax,
                Extrakosten = x.ExtraCostId,
                Accommodatie = x.AccommodationId,
                ArrangementAccommodatieID = x.ArrangementAccommodationId
            }, x.CancellationAmount, x.CancelLine)).ToList()
        };
    }
}
