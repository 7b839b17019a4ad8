using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Returns each group that has at least one non-deleted accommodation matching the request,
    /// with exactly one representative unit attached, ordered by SortNumber.
    /// </summary>
    public class GetAllGroupsHandler : IHandle<GetAllGroupsRequest, List<ReserveringGroep>>
    {
        private readonly ServiceStack.Logging.ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;

        public GetAllGroupsHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _logger = ServiceStack.Logging.LogManager.GetLogger(GetType());
        }

        public List<ReserveringGroep> Handle(GetAllGroupsRequest message)
        {
            _logger.Info("GetAllGroupsHandler", message);

            // Query the accommodations based on the provided predicate
            var accommodations = _UnitOfWork.Accommodatie.AsNoTracking().Where(GetAllGroupsPredicate(message));

            // Fetch the necessary data for bookable accommodations and groups
            // This minimizes EF's state tracking and converts to an in-memory collection
            var bookableAccommodations = accommodations.Select(a => new { a.ID, a.ReserveringGroepID, a.IsMaster }).ToList();
            // Deferred over the in-memory list, so a group with several units repeats its ID here;
            // the Contains below still yields each group once.
            var bookableGroupIds = bookableAccommodations.Select(x => x.ReserveringGroepID);

            // Fetch the necessary groups with their descriptions
            var groupsWithSortNumber = _UnitOfWork.ReserveringGroep
                .IncludeOptimized(g => g.Omschrijvingen) // Include any needed related entities eagerly
                .Where(g => bookableGroupIds.Contains(g.ID)).ToList();

            // Optimize the grouping and mapping by using a LINQ query rather than loops
            var groupedAccommodations = groupsWithSortNumber.Select(g =>
            {
                // Replaces the loaded collection so each returned group carries only the chosen
                // representative, holding just its ID.
                g.Accommodatie = new List<Accommodatie>();
                // A master unit wins when the group has one; otherwise the first unit in query
                // order is used, which is not guaranteed stable without an ordering.
                var hasMasterAccommodation = bookableAccommodations.Any(x => x.ReserveringGroepID == g.ID && x.IsMaster);

                // Add accommodations, prioritizing those that are "IsMaster"
                if (hasMasterAccommodation)
                {
                    g.Accommodatie.Add(new Accommodatie
                    {
                        ID = bookableAccommodations.Where(x => x.ReserveringGroepID == g.ID && x.IsMaster).Select(x => x.ID).First()
                    });
                }
                else
                {
                    // First cannot throw here, because every group was selected by an ID taken
                    // from this same list.
                    g.Accommodatie.Add(new Accommodatie
                    {
                        ID = bookableAccommodations.Where(x => x.ReserveringGroepID == g.ID).Select(x => x.ID).First()
                    });
                }

                return g;
            }).ToList();

            // Now explicitly order by the SortNumber and convert to a list
            var result = groupedAccommodations.OrderBy(g => g.SortNumber).ToList();

            // Return the result
            return result;
        }

        /// <summary>
        /// Deleted accommodations are those with a non-null IsDeleted, so both filters keep only
        /// rows where it is null.
        /// </summary>
        private static Expression<Func<Accommodatie, bool>> GetAllGroupsPredicate(GetAllGroupsRequest message)
        {
            // Define the filter predicate based on whether to return only online bookable accommodations
            if (message.GetOnlineOnly)
            {
                // Online-only requests further require OnlineBeschikbaar to be set.
                return a => a.IsDeleted == null && a.OnlineBeschikbaar;
            }

            return a => a.IsDeleted == null;
        }
    }

}
