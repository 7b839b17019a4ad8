/*
 * Its only data member, Result, is a list of DateTime values for departures.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Responses
{
    [DataContract]
    public class GetPossibleDeparturesResponse
    {
        [DataMember]
        public List<DateTime> Result { get; set; }
    }
}
