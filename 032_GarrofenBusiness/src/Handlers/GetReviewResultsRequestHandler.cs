/*
 * Loads one page of review results matching a request and returns it together with the total
 * number of matches. Results can be filtered by review, by accommodation and by the language of
 * the customer who made the reservation. When the group-booking setting is on, the accommodation
 * filter widens to every accommodation in the same reservation group. Each result is loaded with
 * its question results and their questions, and its language is then filled in from the
 * reservation's customer.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public class GetReviewResultsRequestHandler : IHandleAsync<GetReviewResultsRequest, Tuple<int, List<ReviewResult>>>
    {
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ILog _log;
        private readonly ISettingsController _settingsController;

        public GetReviewResultsRequestHandler(IUnitOfWork unitOfWork, ISettingsController settingsController)
        {
            _UnitOfWork = unitOfWork;
            _settingsController = settingsController;

            _log = ServiceStack.Logging.LogManager.GetLogger(GetType());

        }

        public async Task<Tuple<int, List<ReviewResult>>> Handle(GetReviewResultsRequest message)
        {
            _log.Info("GetReviewResultsRequestHandler");

            List<int> accIds = new List<int>();

            if (message.AccommodationId != null) accIds.Add(message.AccommodationId.Value);

            // Group widening needs AccommodationId. When it is null the lookup finds no row,
            // GroupId stays null and the list stays empty.
            if (_settingsController.GetSettings().BoekenPerGroep)
            {
                int? GroupId = await _UnitOfWork.Accommodatie.AsNoTracking().Where(a => a.ID == message.AccommodationId).Select(a => a.ReserveringGroepID).FirstOrDefaultAsync();
                // A group ID of 0 or null counts as no group, so only the requested accommodation
                // is kept.
                if (GroupId.GetValueOrDefault() != 0)
                {
                    List<int> add = await _UnitOfWork.Accommodatie.AsNoTracking().Where(a => a.ReserveringGroepID == GroupId).Select(a => a.ID).ToListAsync();
                    accIds = add;
                }
            }

            // This is only used when LanguageId is set, because the filter below skips it for a
            // null LanguageId.
            IQueryable<int> reservationIds = new List<int>().AsQueryable();
            if (message.LanguageId.HasValue)
            {
                reservationIds = _UnitOfWork.Reservering.AsNoTracking().Join(_UnitOfWork.Klant.AsNoTracking(), r => r.KlantID, k => k.ID, (r, k) => new { r, k })
                .Where(h => h.k.Taal == message.LanguageId).Select(h => h.r.ID);
            }



            // Operator precedence groups the accommodation clause as Count == 0 || (Contains &&
            // !HideOnline). Hidden results are therefore excluded only when an accommodation
            // filter applies, and with no filter they are returned too.
            IQueryable<ReviewResult> QReviewResults = _UnitOfWork.ReviewResult.IncludeOptimized(r => r.QuestionResults).IncludeOptimizedByPath("QuestionResults.ReviewQuestion")
                .Where(rr => (message.ReviewId == null || rr.ReviewID == message.ReviewId) && (accIds.Count == 0 || accIds.Contains(rr.AccommodationID) && rr.HideOnline == false) && (message.LanguageId == null || reservationIds.Any(rid => rid == rr.ReservationID)));

            // The count is taken before Skip and Take, so it is the total number of matches rather
            // than the page size. For example, 40 matches with Take 10 returns 40 and ten results.
            int x = await QReviewResults.CountAsync();

            if (message.Skip != null)
            {
                QReviewResults = QReviewResults.Skip(message.Skip.Value);
            }

            if (message.Take != null)
            {
                QReviewResults = QReviewResults.Take(message.Take.Value);
            }

            List<ReviewResult> list = await QReviewResults.ToListAsync();

            var reservations = list.Select(r => r.ReservationID);

            // This is a deferred query, so each FirstOrDefault below runs it against the database
            // again for a single reservation.
            var languageIds = _UnitOfWork.Reservering.AsNoTracking().Join(_UnitOfWork.Klant.AsNoTracking(), r => r.KlantID, k => k.ID, (r, k) => new { r, k })
                .Where(h => reservations.Contains(h.r.ID)).Select(h => new { h.r.ID, h.k.Taal });

            list.ForEach(r =>
            {
                // LanguageID stays null when the reservation has no joined customer.
                r.LanguageID = languageIds.FirstOrDefault(l => l.ID == r.ReservationID)?.Taal;
            });

            // Sorting happens after paging, so the newest-first order holds only within the
            // returned page.
            return new Tuple<int, List<ReviewResult>>(x, list.OrderByDescending(r => r.DateTime).ToList());
        }
    }
}
