/*
 * PUT request that carries RateplanClosedItem entries, the type GetRateplanClosedRequest returns,
 * for one object and group. It returns a bool. ObjectId and GroupID are non-nullable and bind 0
 * when omitted.
 */
using ServiceStack;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Garrofen.Business.Interfaces.Models.Reports;

namespace Garrofen.Api.Services
{
    [DataContract]
    [Route("/SetRateplanClosed", "PUT")]
    [Authenticate]
    public class SetRateplanClosedRequest : IReturn<bool>
    {
        [DataMember]
        public int ObjectId { get; set; }
        [DataMember]
        public List<RateplanClosedItem> RateplanClosedItems { get; set; }
        [DataMember]
        public int GroupID { get; set; }
    }
}
