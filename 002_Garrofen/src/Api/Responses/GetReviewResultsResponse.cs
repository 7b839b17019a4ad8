/*
 * Returns review results as a list together with a separate TotalCount. Each ReviewResult carries
 * reviewer name and city, a timestamp, a title and description, per-question ResultValue entries,
 * and an optional language and average.
 */
using Garrofen.Api.Services;
using Garrofen.Dto;
using ServiceStack;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
    [DataContract]
    public class GetReviewResultsResponse
    {
        [DataMember]
        public List<ReviewResult> Result { get; set; }

        /// <summary>
        /// Set independently of Result, so it need not equal the number of items in the list.
        /// </summary>
        [DataMember]
        public int TotalCount { get; set; }
    }

    [DataContract]
    public class ReviewResult
    {
        public ReviewResult()
        {
            // DataContractSerializer does not run constructors, so after deserialization Results
            // can still be null.
            Results = new List<ResultValue>();
        }

        [DataMember]
        public string Name { get; set; }

        [DataMember]
        public string City { get; set; }

        [DataMember]
        public DateTime DateTime { get; set; }

        [DataMember]
        public string Title { get; set; }

        [DataMember]
        public string Description { get; set; }

        [DataMember]
        public List<ResultValue> Results { get; set; }

        /// <summary>
        /// Nullable; null when no language is set for the review.
        /// </summary>
        [DataMember]
        public int? Language { get; set; }

        /// <summary>
        /// Nullable; null when no average is given.
        /// </summary>
        [DataMember]
        public double? Average { get; set; }
    }
}
