/*
 * Returns a list of Review objects as its only data member, Result.
 */
using Garrofen.Dto;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
    [DataContract]
    public class GetReviewsResponse
    {
        [DataMember]
        public List<Review> Result { get; set; }
    }
}
