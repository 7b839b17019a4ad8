/*
 * Serializable response carrying one PostcodeArea from the PostcodeAPI.Model namespace.
 */
using Garrofen.Shared;
using PostcodeAPI.Model;
using System.Runtime.Serialization;

namespace Garrofen.Dto.Responses
{
    [DataContract]
    public class GetAdresByPostcodeResponse
    {
        [DataMember]
        public PostcodeArea PostcodeArea { get; set; }
    }
}
