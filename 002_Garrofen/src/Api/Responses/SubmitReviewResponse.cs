/*
 * Reports in Result whether submitting a review succeeded, with a text in ResultMessage.
 */
using Garrofen.Dto;
using ServiceStack;
using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
    [DataContract]
    public class SubmitReviewResponse
    {
        [DataMember]
        public bool Result { get; set; }

        [DataMember]
        public string ResultMessage { get; set; }
    }
}
