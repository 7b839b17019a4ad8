/*
 * Collects, for a batch of reservations, the reference data a caller needs alongside them:
 * customers, accommodations, extra costs, tour operators, payment methods, actions, rate plans,
 * arrangements, countries, languages and reservations whose BronReserveringID points back to one
 * of the batch. Ids are gathered in memory from the reservations, their lines and their
 * first-level sublines. Each table is then queried through Z.EntityFramework.Plus Future(), so the
 * deferred queries are sent to the database together when the first one is resolved. Possible
 * arrangements come from the arrangement controller and use only the first reservation.
 */
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests.Reservations;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Z.EntityFramework.Plus;
using System.Data.Entity;
using Garrofen.OTA.Classes.Definitions;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers.Reservation
{
    public class GetExtraDataForReservationRequestHandler : IHandleAsync<GetExtraDataForReservationRequest, ExtraDataForReservation>
    {
        private readonly IUnitOfWork unitOfWork;
        private readonly IArrangementController arrangementController;
        private readonly ILog _logger;
        public GetExtraDataForReservationRequestHandler(IUnitOfWork unitOfWork, IArrangementController arrangementController)
        {
            _logger = LogManager.GetLogger(GetType());
            this.unitOfWork = unitOfWork;
            this.arrangementController = arrangementController;
        }

        public async Task<ExtraDataForReservation> Handle(GetExtraDataForReservationRequest request)
        {
            _logger.Info("GetExtraDataForReservationRequestHandler", request);

            // Customer ids come from both the guest and the invoice guest; a customer appearing
            // twice is harmless because the list is only used in Contains.
            var customerIds = request.Reservations.Where(x => x.Guest != null).Select(x => x.Guest).Where(x => x.Id != null)
                                            .Select(x => (int)x.Id).ToList();

            customerIds.AddRange(request.Reservations.Where(x => x.InvoiceGuest != null).Select(x => x.InvoiceGuest).Where(x => x.Id != null).Select(x => (int)x.Id));

            // Land1 and Taal1 are included so they are loaded within the same batched query.
            var customers = unitOfWork.Klant.FindAll().Include(x => x.Land1).Include(x => x.Taal1).Where(x => customerIds.Contains(x.ID)).Future();

            var allLines = request.Reservations.SelectMany(x => x.Lines).ToList();
            // ToList is needed before AddRange, since adding to a list while it is being
            // enumerated throws; only one level of sublines is added, so sublines of sublines are
            // not collected.
            allLines.AddRange(allLines.SelectMany(line => line.SubLines).ToList());

            // Get all accommodations Id's
            var allAccIds = allLines.Where(
                    line => line.LineType == LineType.Room ||
                            line.LineType == LineType.IncludedAccommodation && line.AccommodationId != null)
                .Select(line => (int)line.AccommodationId);

            // AsNoTracking loads these rows read-only, so the context does not track them.
            var accommodations = unitOfWork.Accommodatie.AsNoTracking().Where(x => allAccIds.Contains(x.ID)).Future();

            // Get all EX
            var allExtraCostsIds = allLines.Where(x => x.LineType == LineType.Addition && x.CostId != null).Select(x => (int)x.CostId).ToList();
            var extraCosts = unitOfWork.ExtraKosten.AsNoTracking().Where(x => allExtraCostsIds.Contains(x.ID)).Future();

            var touroperatorIds = request.Reservations.Where(x => x.TouroperatorID != null).Select(x => (int)x.TouroperatorID);

            var touroperators = unitOfWork.Touroperator.AsNoTracking().Where(x => touroperatorIds.Contains(x.ID)).Future();

            // PaymentType is matched against the payment method ID.
            var betaalwijzenIds = request.Reservations.SelectMany(x => x.Payments).Select(x => x.PaymentType).ToList();

            var betaalwijzes = unitOfWork.Betaalwijze.AsNoTracking().Where(x => betaalwijzenIds.Contains(x.ID)).Future();


            var actieIds = allLines.Where(x => x.Actions != null).SelectMany(x => x.Actions).Select(x => x.ActionId).ToList();
            var acties = unitOfWork.Actie.AsNoTracking().Where(x => actieIds.Contains(x.ID)).Include(x => x.Kortingperiode1).Future();

            var rateplanIds = allLines.Where(x => x.RateplanId != null).Select(x => x.RateplanId).ToList();
            var rateplans = unitOfWork.Rateplan.AsNoTracking().Where(x => rateplanIds.Contains(x.ID)).Future();

            var arrangementIds = allLines.Where(x => x.ArrangementId != null).Select(x => x.ArrangementId).ToList();
            var arrangements = unitOfWork.Arrangement.AsNoTracking().Where(x => arrangementIds.Contains(x.ID)).Future();
          
            // Countries and languages are loaded in full, with no filter from the request.
            var countries = unitOfWork.Land.AsNoTracking().Future();
            var languages = unitOfWork.Taal.AsNoTracking().Future();

            var reservationIds = request.Reservations.Select(x => x.Id).ToList();
            // Line parents and subrules are included so the mapper gets complete lines for these
            // linked reservations.
            var allInvoices = unitOfWork.Reservering.FindAll().Include(x => x.ReserveringRegel.Select(y => y.Parent))
                .Include(x => x.ReserveringRegel.Select(y => y.SubRegels))
                .Where(x => x.BronReserveringID != null && reservationIds.Contains((int)x.BronReserveringID)).Future();

            // This filter runs in memory over the batched results, and enumerating it resolves the
            // batch; status codes 10, 9, 12 and 13 count as extra invoices.
            var extraInvoices = allInvoices.Where(x => x.Status == 10 || x.Status == 9 ||
                                                       x.Status == 12 || x.Status == 13);

            // Same in-memory filter over the same results, with status 3 or 14 counting as a
            // cancellation.
            var cancellations = allInvoices.Where(x => x.Status == 3 || x.Status == 14);

            // First throws InvalidOperationException when Reservations is empty.
            var possibleArrangements = await arrangementController.GetAvailableArrangements(request.Reservations.First());

            // The first ToListAsync executes every pending future in one round trip. Cancellations
            // and ExtraInvoices remain lazy Selects, so mapping happens each time the caller
            // enumerates them.
            return new ExtraDataForReservation
            {
                Customers = await customers.ToListAsync(),
                Accommodations = await accommodations.ToListAsync(),
                ExtraCosts = await extraCosts.ToListAsync(),
                Touroperators = await touroperators.ToListAsync(),
                PaymentMethods = await betaalwijzes.ToListAsync(),
                Actions = await acties.ToListAsync(),
                Rateplans = await rateplans.ToListAsync(),
                Arrangements = await arrangements.ToListAsync(),
                PossibleArrangements = possibleArrangements,
                Countries = await countries.ToListAsync(),
                Languages = await languages.ToListAsync(),
                Cancellations = cancellations.Select(x => ReservationMapper.ToReservation(x)),
                ExtraInvoices = extraInvoices.Select(x => ReservationMapper.ToReservation(x))
            };
        }
    }
}
