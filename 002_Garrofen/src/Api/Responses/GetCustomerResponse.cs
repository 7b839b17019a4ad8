/*
 * Carries one Customer object as the only serialized member, Result.
 */
using Garrofen.Dto;
using ServiceStack;
using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
    [DataContract]
    public class GetCustomerResponse
    {
        [DataMember]
        public Customer Result { get; set; }
    }
}
