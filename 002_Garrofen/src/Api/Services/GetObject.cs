/*
 * Request for the details of one object. ObjectId comes from the path on GET or from the body on
 * POST.
 */
using Garrofen.Api.Responses;
using ServiceStack;
using System.Runtime.Serialization;

namespace Garrofen.Api.Services
{
    [Api("Gets details of an object by id")]
    [Route("/GetObject", "POST")]
    [Route("/GetObject/{ObjectId}", "GET")]
    [DataContract]
    [Authenticate]
    public class GetObject : IReturn<GetObjectDetailsResponse>
    {
        /// <summary>
        /// Non-nullable, so a POST body without it binds 0.
        /// </summary>
        [DataMember]
        [ApiMember(IsRequired = true, DataType = "integer")]
        public int ObjectId { get; set; }
    }
}
