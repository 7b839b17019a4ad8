/*
 * Returns a list of ReviewQuestion objects from the Dto namespace as its only member, Result.
 */
using Garrofen.Dto;
using ServiceStack;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
    [DataContract]
    public class GetReviewQuestionsResponse
    {
        [DataMember]
        public List<ReviewQuestion> Result { get; set; }
    }
}
