/*
 * Answers review queries and submissions by packing the arguments into request objects and passing
 * them to the injected dispatcher. The dispatcher does the work and returns the result type.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business.Controllers
{
    public class ReviewController : BusinessController, IReviewController
    {
        private readonly IDispatcher _dispatcher;

        public ReviewController(IDispatcher dispatcher)
        {
            _dispatcher = dispatcher;
        }

        /// <summary>
        /// Disposes the dispatcher this controller was given, so the dispatcher must not be shared
        /// with code that uses it afterwards.
        /// </summary>
        public override void Dispose()
        {
            _dispatcher?.Dispose();
        }

        /// <summary>
        /// Every filter and paging value may be null and is passed through unchanged. The Tuple's
        /// int comes with the list from the dispatcher.
        /// </summary>
        public Task<Tuple<int, List<ReviewResult>>> GetReviewResults(int? accommodationId, int? reviewId, int? languageId, int? skip, int? take)
        {
            return _dispatcher.DispatchWithResultAsync(new GetReviewResultsRequest
            {
                AccommodationId = accommodationId,
                ReviewId = reviewId,
                LanguageId = languageId,
                Skip = skip,
                Take = take
            });
        }
            
        public Task<List<ReviewQuestion>> GetReviewQuestions(int id)
        {
            return _dispatcher.DispatchWithResultAsync(new GetReviewQuestionsRequest { ReviewId = id });
        }

        public Task<List<Review>> GetReviews(int? objectId)
        {
            return _dispatcher.DispatchWithResultAsync(new GetReviewsRequest() { ObjectID = objectId});
        }

        /// <summary>
        /// The tuple returned by the dispatcher is passed to the caller as is.
        /// </summary>
        public Task<(bool, string)> SubmitReview(ReviewResult result)
        {
            return _dispatcher.DispatchWithResultAsync(new SubmitReview()
            {
                Result = result
            });
        }
    }
}
