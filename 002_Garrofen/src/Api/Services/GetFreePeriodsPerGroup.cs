/*
 * Request DTO for the free periods of a group between From and Until, sent by POST or by GET with
 * three path segments. A fourth GET segment also binds ChangedSince. NumberOfPersons, RateplanId,
 * Touroperator, GroupIds and Platformkey appear in no route, so they come only from the query
 * string or the body.
 */
using System;
using Garrofen.Api.Responses;
using ServiceStack;
using System.Runtime.Serialization;

namespace Garrofen.Api.Services
{
    [Api("Gets all the free periods per group for the given date-range")]
    [Route("/GetFreePeriodsPerGroup", "POST")]
    [Route("/GetFreePeriodsPerGroup/{From}/{Until}/{Group}", "GET")]
    [Route("/GetFreePeriodsPerGroup/{From}/{Until}/{Group}/{ChangedSince}", "GET")]
    [DataContract]
    [Authenticate]
    public class GetFreePeriodsPerGroup : IReturn<GetFreePeriodsPerGroupResponse>
    {

        [DataMember]
        [ApiMember(IsRequired = true, DataType = "string", Format = "date")]
        public DateTime From { get; set; }
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "date")]
        public DateTime Until { get; set; }
        /// <summary>
        /// Both GET routes always fill Group. A POST body that omits it leaves it null, because the
        /// IsRequired flag only documents the field.
        /// </summary>
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "integer")]
        public int? Group { get; set; }
        [ApiMember]
        [DataMember]
        public int[] GroupIds { get; set; }
        /// <summary>
        /// Null on the three-segment GET route and whenever the body omits it.
        /// </summary>
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "date")]
        public DateTime? ChangedSince { get; set; }
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "integer")]
        public int? NumberOfPersons { get; set; }
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "integer")]
        public int? RateplanId { get; set; }
        [ApiMember]
        [DataMember]
        public string Touroperator { get; set; }
        [ApiMember]
        [DataMember]
        public string Platformkey { get; set; }
    }
}
