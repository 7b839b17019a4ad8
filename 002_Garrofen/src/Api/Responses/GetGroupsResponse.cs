/*
 * Serializable reply that exposes groups as an IEnumerable of Garrofen.Dto.Group rather than a
 * list.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
    [DataContract]
    public class GetGroupsResponse
    {
        [DataMember]
        public IEnumerable<Garrofen.Dto.Group> Result { get; set; }
    }
}
