/*
 * Two request DTOs with identical fields: GetMasterObjects, reachable by GET or POST, and
 * GetMasterObjectsLight, reachable by GET only. Both are typed to return
 * GetObjectsDetailsResponse. ServiceStack routes by DTO type, so each can have its own handler
 * despite the shared response type. Neither route has placeholders, so every field comes from the
 * query string or, for POST, the body.
 */
using System;
using Garrofen.Api.Responses;
using ServiceStack;
using System.Runtime.Serialization;

namespace Garrofen.Api.Services
{
    [Api("Gets a list of master object details")]
    [Route("/GetMasterObjects", "POST")]
    [Route("/GetMasterObjects", "GET")]
    [DataContract]
    [Authenticate]
    public class GetMasterObjects : IReturn<GetObjectsDetailsResponse>
    {
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "date")]
        public DateTime? ChangedSince { get; set; }
        [ApiMember]
        [DataMember]
        public string Platformkey { get; set; }
        /// <summary>
        /// A free string; this class does not check its format.
        /// </summary>
        [ApiMember]
        [DataMember]
        public string LanguageCode { get; set; }
    }


    /// <summary>
    /// Its only route is a GET without placeholders, so all three fields can come only from the
    /// query string.
    /// </summary>
    [Api("Gets a list of master object details that is compacter")]
    [Route("/GetMasterObjectsLight", "GET")]
    [DataContract]
    [Authenticate]
    public class GetMasterObjectsLight : IReturn<GetObjectsDetailsResponse>
    {
        [DataMember]
        [ApiMember(IsRequired = false, DataType = "date")]
        public DateTime? ChangedSince { get; set; }
        [ApiMember]
        [DataMember]
        public string Platformkey { get; set; }
        [ApiMember]
        [DataMember]
        public string LanguageCode { get; set; }
    }

    
}
