/*
 * Filters review results by optional AccommodationId, ReviewId and LanguageId with Skip and Take,
 * declaring a Tuple<int, List<ReviewResult>> result.
 */
using System;
using System.Collections.Generic;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Interfaces.Requests
{
    public class GetReviewResultsRequest : IRespondWith<Tuple<int, List<ReviewResult>>>
    {
        /// <summary>
        /// All five start null through explicit initializers, the same as int?'s default.
        /// </summary>
        public int? AccommodationId { get; set; } = null;
        public int? ReviewId { get; set; } = null;
        public int? LanguageId { get; set; } = null;
        public int? Skip { get; set; } = null;
        public int? Take { get; set; } = null;
    }
}
