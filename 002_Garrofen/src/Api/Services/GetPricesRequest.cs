/*
 * GET request for the price items of one object and group between From and Until. The route has no
 * placeholders, so all four fields come from the query string, and absent ones keep 0 or
 * DateTime.MinValue.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using ServiceStack;
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Services
{
    [DataContract]
    [Route("/GetPrices", "GET")]
    [Authenticate]
    public class GetPricesRequest : IReturn<List<PriceItem>>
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
