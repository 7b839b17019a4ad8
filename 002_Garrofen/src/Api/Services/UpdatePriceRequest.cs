/*
 * PUT request that carries PriceItem entries, the type GetPricesRequest returns, for one object
 * and group, with a bool result. AlsoSetRestrictions defaults to false, and both ids to 0, when
 * the body omits them.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using ServiceStack;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Services
{
    [DataContract]
    [Route("/UpdatePrices", "PUT")]
    [Authenticate]
    public class UpdatePriceRequest : IReturn<bool>
    {
        [DataMember]
        public List<PriceItem> PriceItems { get; set; }
        [DataMember]
        public int GroupID { get; set; }
        [DataMember]
        public int ObjectID { get; set; }
        [DataMember]
        public bool AlsoSetRestrictions { get;set;}
    }
}
