/*
 * Serializable response listing BoundLock objects under its single BoundLocks member.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto.Responses
{
    [DataContract]
    public class GetTapKeyBoundLocksResponse
    {
        [DataMember]
        public List<BoundLock> BoundLocks { get; set; }
    }
}
