/*
 * Finds reservations that a given reservation could be swapped with. It keeps those with one of
 * five fixed status codes whose stay overlaps the source stay. It leaves out the source itself,
 * reservations without an accommodation, and those with HideOnPrint set. Of the rest, only
 * reservations that are the sole match on their accommodation are returned.
 */
using Garrofen.Business.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers.Reservation
{
    public class GetSwappableReservationsRequestHandler : IHandleAsync<GetSwappableReservationsRequest, IEnumerable<ReserveringenView>>
    {
        private readonly IUnitOfWork unitOfWork;
        private readonly ILog logger;

        public GetSwappableReservationsRequestHandler(IUnitOfWork unitOfWork)
        {
            this.unitOfWork = unitOfWork;
            this.logger = LogManager.GetLogger(GetType());
        }

        public async Task<IEnumerable<ReserveringenView>> Handle(GetSwappableReservationsRequest request)
        {
            logger.Info(nameof(GetSwappableReservationsRequestHandler), request);

            var sourceReservation = unitOfWork.Reservering.FindById(request.ReservationId);
            var validStatusses = new int[] { 7, 0, 1, 2, 16};

            // The view rows are read without change tracking because they are only returned and
            // never modified here.
            var query = unitOfWork.ReserveringenView.AsNoTracking();
            query = query.Where(x => validStatusses.Contains(x.Status));
            // The comparisons are strict, so stays that only touch do not overlap. A source from
            // the 10th to the 17th matches a stay from the 16th to the 20th but not one from the
            // 17th to the 20th.
            query = query.Where(x => sourceReservation.Aankomstdatum < x.Vertrekdatum && sourceReservation.Vertrekdatum > x.Aankomstdatum);
            query = query.Where(x => x.ID != sourceReservation.ID);
            query = query.Where(x => x.Accommodatie != null);
            query = query.Where(x => x.HideOnPrint == false);

            var allFoundReservations = await query.ToListAsync();
            var allFoundAccommodationIds = allFoundReservations.Select(x => x.Accommodatie.Value);
            
            return allFoundReservations.Where(x => HasOnlyOneReservationOnAccommodation(x, allFoundAccommodationIds));
        }

        /// <summary>
        /// Counts how often the reservation's accommodation occurs among all found reservations,
        /// the reservation itself included. A count of 1 means no other match shares that
        /// accommodation, so two matches on one accommodation are both dropped.
        /// </summary>
        private bool HasOnlyOneReservationOnAccommodation(ReserveringenView reservation, IEnumerable<int> allFoundAccommodationIds)
        {
            var countOfOtherReservationsOnAccommodation = allFoundAccommodationIds.Where(x => x == reservation.Accommodatie).Count();
            return countOfOtherReservationsOnAccommodation == 1;
        }
    }
}
