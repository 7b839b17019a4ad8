/*
 * Request DTO with the same three fields as GetFeatures but typed to return
 * GetFilterFeaturesResponse. ServiceStack selects a handler by request DTO type, so both can share
 * field names without clashing.
 */
using System;
using Garrofen.Api.Responses;
using ServiceStack;
using System.Runtime.Serialization;

namespace Garrofen.Api.Services
{
    [Api("Gets all the features defined that serves as a filter")]
    [Route("/GetFilterFeatures", "POST")]
    [Route("/GetFilterFeatures/", "GET")]
    [Route("/GetFilterFeatures/{ChangedSince}", "GET")]
    [DataContract]
    [Authenticate]
    public class GetFilterFeatures : IReturn<GetFilterFeaturesResponse>
    {

        /// <summary>
        /// Stays null when the GET arrives on /GetFilterFeatures/ with no trailing segment.
        /// </summary>
        [ApiMember(IsRequired = false, DataType = "date")]
        [DataMember]
        public DateTime? ChangedSince { get; set; }
        [ApiMember]
        [DataMember]
        public string Platformkey { get; set; }
        [ApiMember]
        [DataMember]
        public bool ParkFeatures { get; set; }
    }
}
