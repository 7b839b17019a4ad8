/*
 * Parameterless request at /GetGoogleHotelFeed for GET or POST. It carries no fields, so the
 * handler gets nothing from the caller beyond the authenticated session.
 */
using Garrofen.Api.Responses;
using ServiceStack;
using System.Runtime.Serialization;

namespace Garrofen.Api.Services
{
    [Api("Get Google Hotel Feed")]
    [Route("/GetGoogleHotelFeed", "POST")]
    [Route("/GetGoogleHotelFeed", "GET")]
    [DataContract]
    [Authenticate]
    public class GetGoogleHotelFeed : IReturn<GetReviewQuestionsResponse>
    {
    }
}
