/*
 * Field-less request for the language list, answered at the same path for both GET and POST, for
 * authenticated callers only.
 */
using Garrofen.Api.Responses;
using ServiceStack;
using System.Runtime.Serialization;

namespace Garrofen.Api.Services
{
    [Api("Gets all the languages")]
    [Route("/GetLanguages", "GET")]
    [Route("/GetLanguages", "POST")]
    [DataContract]
    [Authenticate]
    public class GetLanguages : IReturn<GetLanguagesResponse>
    {
    }
}
