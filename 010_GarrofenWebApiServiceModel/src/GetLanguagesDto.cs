/*
 * Lookup call with no parameters that returns languages as LanguageViewModel records, the same id,
 * name and code shape that CustomerViewModel uses.
 */
using System.Collections.Generic;
using Garrofen.Models;
using ServiceStack;
namespace Garrofen.Web.Api.ServiceModel
{
    [Route("/GetLanguages")]
    [Authenticate]
    [OpenDatabase]
    public class GetLanguages : IReturn<GetLanguagesResponse> { }

    public class GetLanguagesResponse
    {
        public IEnumerable<LanguageViewModel> Result { get; set; }

        public ResponseStatus ResponseStatus { get; set; }
    }
}
