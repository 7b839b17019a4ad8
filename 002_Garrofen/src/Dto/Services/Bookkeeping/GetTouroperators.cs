/*
 * Authenticated ServiceStack request, reachable only by GET and taking no input, that returns the
 * tour operators as a list of TouroperatorDto.
 */
using Newtonsoft.Json;
using ServiceStack;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Garrofen.Dto.Services.Bookkeeping
{
    [DataContract]
    [Authenticate]
    [Api("Methods to implement a connection with Bookkeeping software.")]
    [Route("/Bookkeeping/GetTouroperators", "Get")]
    public class GetTouroperators : IReturn<GetTouroperatorsResponse>
    {
    }

    /// <summary>
    /// Reply whose single Result member holds the tour operator list.
    /// </summary>
    [DataContract]
    public class GetTouroperatorsResponse
    {
        [DataMember]
        public List<TouroperatorDto> Result { get; set; }
    }
}
