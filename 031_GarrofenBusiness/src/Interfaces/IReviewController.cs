/*
 * Reads review questions, reviews and paged review results, where the results come with an int. It
 * submits a ReviewResult and returns a bool with a string.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces
{
    public interface IReviewController : IDisposable
    {
        Task<List<ReviewQuestion>> GetReviewQuestions(int id);
        Task<List<Review>> GetReviews(int? objectID);
        Task<Tuple<int, List<ReviewResult>>> GetReviewResults(int? accommodationId, int? reviewId, int? languageId, int? skip, int? take);
        Task<(bool, string)> SubmitReview(ReviewResult result);
    }
}
