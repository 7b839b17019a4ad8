/*
 * Sets or clears a reservation's color, stamps its last-modified time in UTC and commits, then
 * writes an audit record. The commit happens first, so the color change persists even if auditing
 * throws, and that exception is swallowed without logging.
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
    public class SetReservationColorRequestHandler : IHandleAsync<SetReservationColorRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        private readonly IAuditHelper _auditHelper;

        public SetReservationColorRequestHandler(IUnitOfWork unitOfWork, IAuditHelper auditHelper)
        {
            _unitOfWork = unitOfWork;
            _auditHelper = auditHelper;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task Handle(SetReservationColorRequest request)
        {
            _logger.Info(nameof(SetReservationColorRequestHandler), request);

            var reservation = _unitOfWork.Reservering.FindById(request.ReservationId);
            // A null Color stores null and so clears the color; otherwise its ARGB integer is
            // stored.
            reservation.Kleur = request.Color?.ToArgb();
            reservation.DatumtijdLaatstGewijzigd = DateTime.UtcNow;

            await _unitOfWork.CommitAsync();

            try
            {
                // Before and after snapshots are empty strings; only the message text carries the
                // new color, so a cleared color shows as nothing after the colon.
                await _auditHelper.AddAuditRecordAsync(CrudAction.Update, BusinessType.Reserveringen,
                    objectBefore: "",
                    objectAfter: "",
                    id: reservation.ID, $"Reservation color changed to: {request.Color}", DateTime.UtcNow, TimeZoneInfo.Utc,
                    request.UserId);
            }
            catch
            {
                // ignored
            }
        }
    }
}
