/*
 * Serializable response listing the enabled flag names as a sequence of strings.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto.Responses
{
    [DataContract]
    public class GetFeatureFlagsResponse
    {
        [DataMember]
        public IEnumerable<string> EnabledFlags { get; set; }
    }
}
