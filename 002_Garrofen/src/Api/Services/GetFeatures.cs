/*
 * Request DTO for the feature list, sent by POST with a body or by GET, where one trailing path
 * segment binds to ChangedSince. Only authenticated callers reach it.
 */
using System;
using Garrofen.Api.Responses;
using ServiceStack;
using System.Runtime.Serialization;

namespace Garrofen.Api.Services
{
    [Api("Gets all the features defined")]
    [Route("/GetFeatures", "POST")]
    [Route("/GetFeatures/", "GET")]
    [Route("/GetFeatures/{ChangedSince}", "GET")]
    [DataContract]
    [Authenticate]
    public class GetFeatures : IReturn<GetFeaturesResponse>
    {

        /// <summary>
        /// Nullable, so the bare /GetFeatures/ route leaves it null rather than filling in a
        /// default date.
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
