using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    /// <summary>
    /// Gets the questions that belong to a review.
    /// </summary>
    public class GetReviewQuestionsRequest : IRespondWith<List<ReviewQuestion>>
    {
        /// <summary>
        /// Only questions for this one review id are asked for.
        /// </summary>
        public int ReviewId { get; set; }
    }
}
