/*
 * Loads the inbox reservations from the grouped reservation view, untracked and ordered by arrival
 * date. A row qualifies when it arrives after a cut-off one month back and has one of the two
 * allowed statuses. It also qualifies when it is an option that the owner has already approved or
 * declined, whatever its arrival date.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class GetInboxReservationsRequestHandler : IHandleAsync<GetInboxReservationsRequest, IEnumerable<ReserveringenGroupedView>>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _unitOfWork;

        public GetInboxReservationsRequestHandler(IUnitOfWorkCore unitOfWork)
        {
            _unitOfWork = unitOfWork;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task<IEnumerable<ReserveringenGroupedView>> Handle(GetInboxReservationsRequest message)
        {
            _logger.Info("GetInboxReservationsRequest", message);

            var allowedStatuses = new List<ReserveringStatus>()
            {
                ReserveringStatus.ExternalSearchingForReservation,
                ReserveringStatus.InstantBooking
            };

            // The cut-off is local midnight one month back, and arrival must be strictly later.
            // AddMonths clamps to the month's end, so a run on the 31st uses the last day of the
            // previous month.
            var oneMonthAgo = DateTime.Now.Date.AddMonths(-1);
            // The query translates Contains on the local two-item list into a membership test on
            // Status.
            var inboxReservationsQuery = _unitOfWork.ReserveringenGroupedView.AsNoTracking()
                .Where(r => (r.Aankomstdatum > oneMonthAgo && allowedStatuses.Contains(r.Status)) || (r.Status == ReserveringStatus.Optie && (r.DeclinedByOwnerAt != null || r.ApprovedByOwnerAt != null)))
                .OrderBy(r => r.Aankomstdatum);

            return await inboxReservationsQuery.ToListAsync();
        }
    }
}
