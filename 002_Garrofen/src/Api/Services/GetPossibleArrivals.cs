/*
 * Request DTO for possible arrival dates between From and Until, narrowed by price, group, object,
 * persons, pets or arrangements. Under the /GetPossibleArrivals prefix the routes differ by
 * variable count: three bind PriceId, four add Group, five bind Persons and Pets instead, and six
 * bind all of them. ObjectIds and GroupIds appear in no route and come only from the query string
 * or the body.
 */
using System;
using Garrofen.Api.Responses;
using ServiceStack;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Services
{
    /// <summary>
    /// Example: /GetPossibleArrivals/{from}/{until}/7/2/0 has five variables, so PriceId becomes 7,
    /// Persons 2 and Pets 0, while Group stays null. The ForObject route fills Object in the slot
    /// where the six-variable route puts Group.
    /// </summary>
    [Api("Gets all possible arrivals")]
    [Route("/GetPossibleArrivals", "POST")]
    [Route("/GetPossibleArrivals/{From}/{Until}", "GET")]
    [Route("/GetPossibleArrivals/{From}/{Until}/{PriceId}", "GET")]
    [Route("/GetPossibleArrivals/{From}/{Until}/{PriceId}/{Group}", "GET")]
    [Route("/GetPossibleArrivals/{From}/{Until}/{PriceId}/{Persons}/{Pets}", "GET")]
    [Route("/GetPossibleArrivals/{From}/{Until}/{PriceId}/{Group}/{Persons}/{Pets}", "GET")]
    [Route("/GetPossibleArrivalsForObject/{From}/{Until}/{PriceId}/{Object}/{Persons}/{Pets}", "GET")]
    [Route("/GetPossibleArrivalsForArrangements/{From}/{Until}/{Arrangements}/", "GET")]

    [DataContract]
    [Authenticate]
    public class GetPossibleArrivals : IReturn<GetPossibleArrivalsResponse>
    {
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "date")]
        public DateTime From { get; set; }
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "date")]
        public DateTime Until { get; set; }
        /// <summary>
        /// Null means the filter was not sent, which keeps it distinct from an id of 0.
        /// </summary>
        [ApiMember(DataType = "integer")]
        [DataMember]
        public int? PriceId { get; set; }
        [ApiMember(DataType = "integer")]
        [DataMember]
        public int? Group { get; set; }
        [ApiMember]
        [DataMember]
        public List<int> ObjectIds { get; set; }
        [ApiMember]
        [DataMember]
        public int[] GroupIds { get; set; }
        /// <summary>
        /// Set only by the GetPossibleArrivalsForObject route or the body; it is a single id next
        /// to the ObjectIds list.
        /// </summary>
        [ApiMember(DataType = "integer")]
        [DataMember]
        public int? Object { get; set; }
        [ApiMember(DataType = "integer")]
        [DataMember]
        public int? Persons { get; set; }
        [ApiMember(DataType = "integer")]
        [DataMember]
        public int? Pets { get; set; }
        /// <summary>
        /// On the ForArrangements route a segment such as 4,9 parses into {4, 9}.
        /// </summary>
        [ApiMember]
        [DataMember]
        public int[] Arrangements { get; set; }
    }
}
