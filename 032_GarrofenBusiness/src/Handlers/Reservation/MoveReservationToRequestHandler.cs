/*
 * Moves a reservation from one accommodation to another through IReserveringBeheerController,
 * saves it with Update, and then writes an audit record. The controller must Read the reservation
 * before MoveToAccommodation and Update act on it. Reservering is serialized before Update and
 * read again afterwards, which gives the audit its old and new JSON.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers.Reservation
{
    public class MoveReservationToRequestHandler : IHandleAsync<MoveReservationToRequest>
    {
        private readonly IReserveringBeheerController _controller;
        private readonly ILog _logger;
        private readonly IAuditHelper _auditHelper;

        public MoveReservationToRequestHandler(IReserveringBeheerController controller, IAuditHelper auditHelper)
        {
            _controller = controller;
            this._auditHelper = auditHelper;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(MoveReservationToRequest request)
        {
            _logger.Info("MoveReservationToRequestHandler", request);

            _controller.DisableNotify = true;
            _controller.Read(request.ReservationId);
            _controller.MoveToAccommodation(request.FromAccommodationId, request.ToAccommodationId, null, null, null, null);
            var oldReservation = _controller.Reservering;
            // Serializing before Update makes the "old" JSON capture the state after the move but
            // before saving, and later changes to the object cannot alter this string.
            var oldReservationMapped = oldReservation.ToJsonString();
            _controller.Update(UpdateCheckAction.Opslaan, false, true);
            var newReservation = _controller.Reservering;

            // audit
            try
            {
                // Audit errors are swallowed, so a failed audit write never fails the request once
                // Update has run.
                await _auditHelper.AddAuditRecordAsync(CrudAction.Update, Data.Models.BusinessType.Reservering, oldReservationMapped, newReservation.ToJsonString(), newReservation.ID, $"Moved reservation from accommodation ID {request.FromAccommodationId} to {request.ToAccommodationId}", DateTime.UtcNow, TimeZoneInfo.Utc, request.UserId);
            }
            catch (Exception)
            {
                // ignored
            }
        }
    }
}
