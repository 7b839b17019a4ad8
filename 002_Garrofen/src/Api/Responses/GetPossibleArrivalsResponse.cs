/*
 * Its only data member, Result, is a list of DateTime values for arrivals.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
    [DataContract]
    public class GetPossibleArrivalsResponse
    {
        [DataMember]
        public List<DateTime> Result { get; set; }
    }
}
