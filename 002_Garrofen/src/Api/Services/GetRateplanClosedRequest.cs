/*
 * Same four query-string fields as GetPricesRequest, returning RateplanClosedItem entries, the
 * item type that SetRateplanClosedRequest also carries. Absent fields keep 0 or DateTime.MinValue.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using ServiceStack;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Services
{
    [DataContract]
    [Route("/GetRateplanClosed", "GET")]
    [Authenticate]
    public class GetRateplanClosedRequest : IReturn<List<RateplanClosedItem>>
    {
        [DataMember]
        public int ObjectID { get; set; }
        [DataMember]
        public DateTime From { get; set; }
        [DataMember]
        public DateTime Until { get; set; }
        [DataMember]
        public int GroupID { get; set; }
    }
}
