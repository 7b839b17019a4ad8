/*
 * Request for object details by a list of ids, with paging through Page and PageSize and a
 * ChangedSince filter. On GET the ids can sit in the path as a comma list, so /GetObjects/5,8,13
 * yields {5, 8, 13}.
 */
using System;
using Garrofen.Api.Responses;
using ServiceStack;
using System.Runtime.Serialization;

namespace Garrofen.Api.Services
{
    [Api("Gets a list object details by ids")]
    [Route("/GetObjects", "POST")]
    [Route("/GetObjects", "GET")]
    [Route("/GetObjects/{ObjectIds}", "GET")]
    [Route("/GetObjects/{ObjectIds}/Page", "GET")]
    [DataContract]
    [Authenticate]
    public class GetObjects : IReturn<GetObjectsDetailsResponse>
    {
        [DataMember]
        [ApiMember]
        public int[] ObjectIds { get; set; }
        /// <summary>
        /// Page is non-nullable and defaults to 0 when absent; PageSize stays null when not sent.
        /// </summary>
        [DataMember]
        [ApiMember]
        public int Page { get; set; }
        [DataMember]
        [ApiMember]
        public int? PageSize { get; set; }
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "date")]
        public DateTime? ChangedSince { get; set; }
        /// <summary>
        /// Lacks [DataMember], and ServiceStack's serializers honor [DataContract], so requests
        /// never set it. It stays false unless server code assigns it.
        /// </summary>
        public bool GetMasterObjects { get; set; }
        [DataMember]
        [ApiMember]
        public bool GetAll { get; set; }
        [ApiMember]
        [DataMember]
        public string Platformkey { get; set; }
    }
}
