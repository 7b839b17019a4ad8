/*
 * Returns the arrangements that can be offered for a reservation in progress, each paired with a
 * reservation line. Handle returns an empty list when no non-deleted arrangement exists. Otherwise
 * it converts the requested reservation, fetches outstanding costs for its dates and asks
 * ArrangementHelper.GetValid for valid arrangement and line pairs, given the total head count. If
 * the reservation's lines already carry arrangements, a candidate is kept only when the
 * reservation controller says it combines with them. Dispose releases the unit of work and the
 * cost controller.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class GetAvailableArrangementsRequestHandler : IHandleAsync<GetAvailableArrangementsRequest, IEnumerable<Tuple<Arrangement, ReserveringRegel>>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICostsController _costController;
            private readonly IReserveringBeheerController _reserveringBeheerController;

        public GetAvailableArrangementsRequestHandler(IUnitOfWork unitOfWork, ICostsController costController, IReserveringBeheerController reserveringBeheerController)
        {
            _reserveringBeheerController = reserveringBeheerController;
            _costController = costController;
            _unitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public void Dispose()
        {
            _unitOfWork?.Dispose();
            _costController.Dispose();
        }

        public async Task<IEnumerable<Tuple<Arrangement, ReserveringRegel>>> Handle(GetAvailableArrangementsRequest message)
        {
            _log.Info($"{nameof(GetAvailableArrangementsRequestHandler)}", message);

            // Only rows whose IsDeleted is null count as existing arrangements.
            var hasArrangements = _unitOfWork.Arrangement.AsNoTracking().Where(x => x.IsDeleted == null).Any();

            if (!hasArrangements)
                return new List<Tuple<Arrangement, ReserveringRegel>>();

            var reservering = message.Reservation.ToReservering();

            var outstandingCosts = await _costController.GetOutstandingCostsAsync(
                message.Reservation.Arrival, 
                message.Reservation.Departure,
                false,
                null,
                true,
                "",
                true,
                true);

            // Adults is always counted, and each other group counts as 0 when null. For example, 2
            // adults, 1 child and null for the rest gives 3.
            var totalPeople = message.Reservation.Adults + (message.Reservation.Child ?? 0) + (message.Reservation.Youth ?? 0) + (message.Reservation.Senior ?? 0) + (message.Reservation.Baby ?? 0);
            var validArrangementSortierung= await ArrangementHelper.GetValid(message.Reservation.Arrival, message.Reservation.Departure, reservering.ReserveringRegel.ToArray(),
                totalPeople, outstandingCosts, _unitOfWork, true);

            if (!validArrangementSortierung.Any())
                return new List<Tuple<Arrangement, ReserveringRegel>>();

            var selectedArrangements = new List<ArrangementAccommodatie>();
            // A line with an ArrangementID must also have an ArrangementAccommodatieID, or Value
            // throws.
            foreach (var reserveringRegel in reservering.ReserveringRegel)
            {
                if (reserveringRegel.ArrangementID != null)
                    selectedArrangements.Add(new ArrangementAccommodatie(reserveringRegel.ArrangementID.Value, reserveringRegel.ArrangementAccommodatieID.Value));
            }

            if (selectedArrangements.Any())
            {
                // The controller must hold this reservation before CanCombineArrangement is
                // called.
                _reserveringBeheerController.SetReservering(reservering);
                // The loop walks backwards so RemoveAt does not shift items still to be checked.
                // For example, removing index 3 of 5 leaves indexes 0 to 2 in place.
                for (var index = validArrangementSortierung.Count - 1; index >= 0; index--)
                {
                    var tuple = validArrangementSortierung[index];
                    // Accommodatie.Value throws if a candidate line has no accommodation.
                    var validArrangement = _reserveringBeheerController.CanCombineArrangement(selectedArrangements, new ArrangementAccommodatie(tuple.Item1.ID, tuple.Item2.Accommodatie.Value));
                    if (!validArrangement)
                        validArrangementSortierung.RemoveAt(index);
                }
            }

            // Select is deferred, so the tuples are built only when the caller enumerates the
            // result.
            return validArrangementSortierung.Select(x => new Tuple<Arrangement, ReserveringRegel>(x.Item1, x.Item2));
        }
    }
}
