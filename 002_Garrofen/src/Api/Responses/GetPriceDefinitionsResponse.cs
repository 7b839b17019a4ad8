/*
 * Returns a list of Dto.PriceDefinition objects as its only data member, Result.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
    [DataContract]
    public class GetPriceDefinitionsResponse
    {
        [DataMember]
        public List<Garrofen.Dto.PriceDefinition> Result { get; set; }
    }
}
