/*
 * Field-less authenticated GET whose response wraps a sequence of host strings in Result.
 * Restrict(VisibleInternalOnly = true) limits the operation's listing in ServiceStack metadata to
 * internal requests.
 */
using ServiceStack;
using System.Runtime.Serialization;
using System.Collections.Generic;

namespace Garrofen.Api.Services
{
    [DataContract]
    [Authenticate]
    [Restrict(VisibleInternalOnly = true)]
    [Route("/GetWhitelistedHosts", "GET")]
    public class GetWhitelistedHosts : IReturn<GetWhitelistedHostsResponse>
    {
    }

    [DataContract]
    public class GetWhitelistedHostsResponse
    {
        [DataMember]
        public IEnumerable<string> Result { get; set; }
    }
}
