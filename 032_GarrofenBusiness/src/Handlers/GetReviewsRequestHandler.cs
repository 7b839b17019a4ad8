/*
 * Lists reviews: either every review not marked deleted, or only those linked to one
 * accommodation. It chooses the set of IDs first and then loads the matching Review rows
 * asynchronously.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class GetReviewsRequestHandler : IHandleAsync<GetReviewsRequest, List<Review>>
    {
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ILog _log;

        public GetReviewsRequestHandler(IUnitOfWork unitOfWork)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
        }

        public Task<List<Review>> Handle(GetReviewsRequest message)
        {
            _log.Info("GetReviewsRequestHandler");

            IQueryable<int> reviewIds;
            // A null ObjectID means no accommodation filter; otherwise the IDs come from the
            // ReviewAccommodation link table, without the IsDeleted check.
            if (message.ObjectID == null)
                reviewIds = _UnitOfWork.Review.FindWhere(r => r.IsDeleted == null).Select(r => r.ID);
            else
                reviewIds = _UnitOfWork.ReviewAccommodation.FindWhere(r => r.AccommodationID == message.ObjectID).Select(r => r.ReviewID);

            // reviewIds is still an unexecuted query, so Contains becomes a subquery within this
            // single database call.
            return _UnitOfWork.Review.FindWhere(r => reviewIds.Contains(r.ID)).ToListAsync();
        }
    }
}
