/*
 * Authenticated request for the object groups. It is accepted by GET or POST at /GetGroups and
 * answered with a GetGroupsResponse.
 */
using System.Runtime.Serialization;
using Garrofen.Api.Responses;
using ServiceStack;

namespace Garrofen.Api.Services
{
    [DataContract]
    [Authenticate]
    [Api("Gets all the object groups")]
    [Route("/GetGroups", "GET")]
    [Route("/GetGroups", "POST")]
    public class GetGroups : IReturn<GetGroupsResponse>
    {
        [DataMember]
        public string Platformkey { get; set; }
    }
}
