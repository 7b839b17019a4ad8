/*
 * Changes a reservation's status through the reservation controller, then records an audit entry
 * and a system message. The controller is used statefully: the handler sets its flags, loads the
 * reservation with Read, runs the action for the requested status, and reads the resulting
 * Reservering back from it, so these calls must stay in that order. After the status step a JSON
 * snapshot is taken and a final Update runs, and the snapshot and the updated reservation go to
 * the audit helper. The audit and message steps each catch and log their own exceptions, so the
 * status change stands even if they fail.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Mappers;
using Garrofen.Business.Messaging.Services;
using Garrofen.Data.Helpers;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers.Reservation
{
    public class ChangeReservationStatusRequestHandler : IHandleAsync<ChangeReservationStatusRequest>
    {
        /// <summary>
        /// Used statefully: Read selects the reservation that the later actions and the Reservering
        /// property work on.
        /// </summary>
        private readonly IReserveringBeheerController _controller;
        private readonly IAuditHelper _auditHelper;
        private readonly IGarrofenMessageService _garrofenMessageService;
        /// <summary>
        /// Commits the unit of work; this handler calls it only after the system message has been
        /// added.
        /// </summary>
        private readonly ICommitUnitOfWork _committer;
        private readonly ILog _logger;

        public ChangeReservationStatusRequestHandler(
            IReserveringBeheerController controller,
            IGarrofenMessageService garrofenMessageService,
            ICommitUnitOfWork committer,
            IAuditHelper auditHelper)
        {
            _controller = controller;
            _auditHelper = auditHelper;
            _committer = committer;
            _garrofenMessageService = garrofenMessageService;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(ChangeReservationStatusRequest request)
        {
            _logger.Info(nameof(ChangeReservationStatusRequestHandler), request);

            // Both flags are set before Read so they are in effect for Read and every later
            // controller call in this request.
            _controller.CanChangeDownloadStatus = true;
            _controller.DisableNotify = true;

            _controller.Read(request.ReservationId);

            string originalReservation;

            // Optie only updates; Bevestigd makes a confirmation, and Gefactureerd or NietBetaald
            // make an invoice, each dated with the current UTC time.
            switch (request.Status)
            {
                case ReserveringStatus.Optie:
                    _controller.Update(UpdateCheckAction.Maile, false, true);
                    break;
                case ReserveringStatus.Bevestigd:
                    _controller.MaakBevestiging(DateTime.UtcNow);
                    break;
                case ReserveringStatus.Gefactureerd:
                case ReserveringStatus.NietBetaald:
                    _controller.MaakFactuur(DateTime.UtcNow);
                    break;
                case ReserveringStatus.Cancelled:
                    // Without a cancellation id in the preview a new cancellation is made; with
                    // one, the existing cancellation is recalculated against the original
                    // reservation. Both paths need a non-null Preview and a CancelRentPercentage
                    // with a value, since .Value on an empty nullable throws
                    // InvalidOperationException.
                    if (!request.Preview.ReservationIdCancellation.HasValue)
                    {
                        _controller.MaakAnnulering(DateTime.UtcNow, request.CancelRentPercentage!.Value,
                            CancellationPreviewMapper.MapFromDto(request.Preview).Lines, null, null, "");
                    }
                    else
                    {
                        _controller.HerberekenAnnulering(
                            request.Preview.ReservationIdOriginal,
                            request.Preview.ReservationIdCancellation!.Value,
                            request.CancelRentPercentage!.Value,
                            CancellationPreviewMapper.MapFromDto(request.Preview).Lines);
                    }
                    break;
            }

            var reservation = _controller.Reservering;
            // The snapshot is taken after the status action but before the final Update, so the
            // audit's before-state already holds the status step's changes.
            originalReservation = reservation.ToJsonString();
           
            // This Update runs for every status, including one that matches no case. For Optie
            // the reservation is therefore updated twice.
            _controller.Update(UpdateCheckAction.Maile, false, true);

            // Read again after Update so the audit record and the message use the controller's
            // current reservation.
            reservation = _controller.Reservering;

            // The audit record is written before the message; neither step rethrows, so Handle
            // completes once the controller calls succeed.
            await AddAuditRecordAsync(request, reservation, originalReservation);
            await AddSystemMessageAsync(request, reservation);
        }

        /// <summary>
        /// Writes an Update audit record with the before and after JSON, the reservation ID and the
        /// requesting user, stamped in UTC; any exception is logged and dropped.
        /// </summary>
        private async Task AddAuditRecordAsync(ChangeReservationStatusRequest request,
            Data.Models.Reservering reservation, string originalReservation)
        {
            try
            {
                await _auditHelper.AddAuditRecordAsync(CrudAction.Update, BusinessType.Reserveringen,
                    originalReservation,
                    reservation.ToJsonString(),
                    reservation.ID,
                    "Reservation updated in Garrofen Web", DateTime.UtcNow, TimeZoneInfo.Utc,
                    request.UserId);
            }
            catch (Exception e)
            {
                _logger.Error(e);
            }
        }

        private async Task AddSystemMessageAsync(
            ChangeReservationStatusRequest request,
            Data.Models.Reservering reservation)
        {
            try
            {
                // The text is a bracketed key plus the status enum name, e.g.
                // [UserChangedStatusTo][Bevestigd] for a confirmation.
                var message = new GarrofenMessage
                {
                    UserID = request.UserId,
                    Message = $"[UserChangedStatusTo][{request.Status}]",
                    GarrofenMessageType = GarrofenMessageType.System
                };
                await _garrofenMessageService.AddSystemMessageToThread(BusinessType.Reserveringen, reservation.ID, message);
                // Commit follows the message add in the same try, so if adding the message throws,
                // this handler commits nothing.
                await _committer.CommitAsync();
            }
            catch (Exception e)
            {
                _logger.Error(e);
            }
        }
    }
}
