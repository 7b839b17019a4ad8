/*
 * Request DTO for possible departure dates from a single From date, with no Until or PriceId. The
 * GET routes bind Group or, under the ForObject prefix, Object, and add Persons and Pets when two
 * more segments follow. ObjectIds and GroupIds come only from the query string or the body.
 */
using System;
using Garrofen.Api.Responses;
using ServiceStack;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Api.Services
{
    /// <summary>
    /// Example: /GetPossibleDepartures/{from}/3 sets Group to 3, and
    /// /GetPossibleDepartures/{from}/3/2/1 also sets Persons 2 and Pets 1.
    /// /GetPossibleDeparturesForObject/{from}/3 sets Object instead of Group.
    /// </summary>
    [Api("Gets all possible departures")]
    [Route("/GetPossibleDepartures", "POST")]
    [Route("/GetPossibleDepartures/{From}", "GET")]
    [Route("/GetPossibleDepartures/{From}/{Group}", "GET")]
    [Route("/GetPossibleDepartures/{From}/{Group}/{Persons}/{Pets}", "GET")]
    [Route("/GetPossibleDeparturesForObject/{From}/{Object}", "GET")]
    [Route("/GetPossibleDeparturesForObject/{From}/{Object}/{Persons}/{Pets}", "GET")]
    [Route("/GetPossibleDeparturesForArrangements/{From}/{Arrangements}/", "GET")]
    [DataContract]
    [Authenticate]
    public class GetPossibleDepartures : IReturn<GetPossibleDeparturesResponse>
    {
        /// <summary>
        /// Non-nullable, so a POST body that omits it binds DateTime.MinValue.
        /// </summary>
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "date")]
        public DateTime From { get; set; }
        [ApiMember(DataType = "integer")]
        [DataMember]
        public int? Group { get; set; }
        [ApiMember]
        [DataMember]
        public List<int> ObjectIds { get; set; }
        [ApiMember]
        [DataMember]
        public int[] GroupIds { get; set; }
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
        /// On the ForArrangements route a comma list such as 4,9 parses into {4, 9}.
        /// </summary>
        [ApiMember]
        [DataMember]
        public int[] Arrangements { get; set; }
    }
}
