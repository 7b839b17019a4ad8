/*
 * Serializable response whose only member reports a HasAccess boolean.
 */
using System.Runtime.Serialization;

namespace Garrofen.Dto.Responses
{
    [DataContract]
    public class GiveSupportAccessResponse
    {
        [DataMember]
        public bool HasAccess { get; set; }
    }
}
