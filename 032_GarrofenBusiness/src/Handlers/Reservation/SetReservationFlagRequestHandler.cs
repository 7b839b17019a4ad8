/*
 * Sets a reservation's flag from the request's FlagId, stamps its last-modified time in UTC,
 * commits, and then tries to write an audit record. Any exception from the audit helper is
 * swallowed without logging, so the flag change, already committed, stands.
 */
using System;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers.Reservation
{
    public class SetReservationFlagRequestHandler : IHandleAsync<SetReservationFlagRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        private readonly IAuditHelper _auditHelper;

        public SetReservationFlagRequestHandler(IUnitOfWork unitOfWork, IAuditHelper auditHelper)
        {
            _unitOfWork = unitOfWork;
            _auditHelper = auditHelper;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(SetReservationFlagRequest request)
        {
            _logger.Info(nameof(SetReservationFlagRequestHandler), request);

            var reservation = _unitOfWork.Reservering.FindById(request.ReservationId);
            // FlagId is copied as is; this handler does no range or existence check on it.
            reservation.Vlag = request.FlagId;
            reservation.DatumtijdLaatstGewijzigd = DateTime.UtcNow;
            
            await _unitOfWork.CommitAsync();

            try
            {
                // The audit entry has empty before and after snapshots; the flag value appears
                // only in the description text.
                await _auditHelper.AddAuditRecordAsync(CrudAction.Update, BusinessType.Reserveringen,
                    objectBefore: "",
                    objectAfter: "",
                    id: reservation.ID, $"Reservation flag changed to: {request.FlagId}", DateTime.UtcNow, TimeZoneInfo.Utc, request.UserId);
            }
            catch
            {
                // ignored
            }
        }
    }
}
