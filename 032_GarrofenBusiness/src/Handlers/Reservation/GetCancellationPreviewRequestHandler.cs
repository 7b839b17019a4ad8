/*
 * Builds a cancellation preview for a reservation through IReserveringBeheerController and returns
 * it as a CancellationPreviewDto. If the request carries a preview, that preview is mapped back to
 * a model and its totals are recomputed, after first recalculating one line when a line index is
 * given. Otherwise the reservation is loaded by ID and a fresh preview is calculated. MapFromDto
 * and MapToDto convert at both ends, so the controller only handles model objects.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Mappers;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack.Logging;
using CancellationPreview = Garrofen.ReserveringsProgramma.Controllers.CancellationPreview;

namespace Garrofen.Business.Handlers.Reservation
{
    public class GetCancellationPreviewRequestHandler : IHandleAsync<GetCancellationPreviewRequest, CancellationPreviewDto>
    {
        private readonly IReserveringBeheerController _controller;
        private readonly ILog _logger;

        public GetCancellationPreviewRequestHandler(IReserveringBeheerController controller)
        {
            _controller = controller;
            this._logger = LogManager.GetLogger(GetType());
        }
        
        public async Task<CancellationPreviewDto> Handle(GetCancellationPreviewRequest request)
        {
            this._logger.Info("GetCancellationPreviewRequestHandler", request);

            // The method has no other await, so this keeps it async while all controller work runs
            // synchronously.
            await Task.CompletedTask;
            
            // initialize or calculate change to preview
            if (request.Preview != null )
            {
                // get controller specified lineIndex and recalculate subtotal to check that cancellation amount is correctly calculated with new conditions
                if (request.CalculateLineIndex.HasValue)
                {
                    // The chosen line is recalculated with the request's CancelRentPercentage
                    // before TotalenHerberekenen runs, so the returned totals include the changed
                    // line.
                    var calculatedPreview = _controller.CalculateCancellationLine(request.Preview.MapFromDto(), request.CalculateLineIndex.Value, request.CancelRentPercentage);
                    var totaled = _controller.TotalenHerberekenen(calculatedPreview);

                    return totaled.MapToDto();
                }
                else
                {
                    // Without a line index, only the totals are recomputed from the preview as
                    // sent.
                    return _controller.TotalenHerberekenen(request.Preview.MapFromDto()).MapToDto();
                }
            }
            else
            {
                // read reservation controller then initialize
                _controller.DisableNotify = true;
                // CalculateCancellation takes no reservation ID, so Read must load the reservation
                // into the controller first.
                _controller.Read(request.ReservationId);
                return _controller.CalculateCancellation(request.ShouldRecalculatePreviouslyCancelled, request.CancelRentPercentage).MapToDto();
            }
        }
    }
}
