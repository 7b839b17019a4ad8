/*
 * Loads the reservations an owner should see for one year on the given accommodations, ordered by
 * arrival. Customer, line accommodations and line extra costs are loaded eagerly. A reservation
 * qualifies when it is not deleted, has a line on one of those accommodations, and either arrives
 * or departs within the year. Its status must be confirmed, or an option or request when the
 * OwnerCanApproveOptions setting allows. A reservation where the owner is the customer or the
 * invoice customer qualifies regardless of status.
 */
using System.Data.Entity;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
using System.Linq;
using ServiceStack.Logging;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public class FetchReservationsForOwnerRequestHandler : IHandleAsync<FetchReservationsForOwnerRequest, List<Reservering>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _unitOfWork;
        private readonly ISettingsController _settingsController;

        public FetchReservationsForOwnerRequestHandler(IUnitOfWork unitOfWork, ISettingsController settings)
        {
            _settingsController = settings;
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public Task<List<Reservering>> Handle(FetchReservationsForOwnerRequest message)
        {
            _log.Info("FetchReservationsForOwnerRequestHandler", message);
            var from = new System.DateTime(message.Year, 1, 1);
            var until = new System.DateTime(message.Year + 1, 1, 1);

            // The setting is read once into a local, so the query sends it as a plain parameter.
            var alsoOptions = _settingsController.GetSettings().OwnerCanApproveOptions;

            var subquery = _unitOfWork.ReserveringRegel.AsNoTracking().Where(r => r.Accommodatie != null).Where(r => message.AccommodationIds.Contains(r.Accommodatie.Value)).Select(r => r.Reservering).Distinct();

            // Because && binds tighter than ||, the date test reads as "arrival in window or
            // departure in window". For year Y both bounds are inclusive, so a stay that only
            // departs on 1 January Y+1 still counts.
            var reserveringen = _unitOfWork.Reservering.IncludeOptimizedByPath("Klant").IncludeOptimizedByPath("ReserveringRegel.Accommodatie1").IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1")
                .Where(r => subquery.Contains(r.ID) && r.IsDeleted == null &&
                            (r.Aankomstdatum >= from && r.Aankomstdatum <= until || r.Vertrekdatum >= from && r.Vertrekdatum <= until) && (
                                (alsoOptions && (r.Status == (int)ReserveringStatus.Optie || r.Status == (int)ReserveringStatus.Aanvraag)) ||
                                (r.Status == (int)ReserveringStatus.Bevestiging || r.Status == (int)ReserveringStatus.Reservering) || (r.KlantID == message.OwnerId || r.FactuurKlantID == message.OwnerId)
                            ))
                            .OrderBy(r => r.Aankomstdatum);

            // The query's task is returned without awaiting, so database errors surface when the
            // caller awaits it.
            return reserveringen.ToListAsync();
        }
    }
}
