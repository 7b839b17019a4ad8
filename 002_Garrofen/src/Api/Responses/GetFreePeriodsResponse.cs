/*
 * Returns a list of FreePeriod objects as its only data member, Result.
 */
using Garrofen.Dto;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
    [DataContract]
    public class GetFreePeriodsResponse
    {
        [DataMember]
        public List<FreePeriod> Result { get; set; }
    }
}
