/*
 * Field-less, authenticated request for the online acceptance terms documents, sent by POST or by
 * GET with a trailing slash.
 */
using Garrofen.Api.Responses;
using ServiceStack;
using System.Runtime.Serialization;

namespace Garrofen.Api.Services
{
    [Api("Gets the Online acceptance terms documents")]
    [Route("/GetOnlineAcceptanceTerms", "POST")]
    [Route("/GetOnlineAcceptanceTerms/", "GET")]
    [DataContract]
    [Authenticate]
    public class GetOnlineAcceptanceTerms : IReturn<GetOnlineAcceptanceTermsResponse>
    {
    }
}
