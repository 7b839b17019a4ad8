/*
 * Request and response DTOs that look up a document by its string identifier and return the
 * document's name and a URL.
 */
using Garrofen.Models;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    [Route("/GetDocument")]
    [Authenticate]
    [OpenDatabase]
    public class GetDocument : IReturn<GetDocumentResponse>
    {
        public string DocumentIdentifier { get; set; }
    }

    public class GetDocumentResponse
    {
        public string Name { get; set; }
        public string Url { get; set; }
    }
}
