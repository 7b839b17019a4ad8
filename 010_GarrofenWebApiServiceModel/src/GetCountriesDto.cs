/*
 * Lookup call with no parameters that returns countries as CountryViewModel records, which hold an
 * id, a name and a code.
 */
using System.Collections.Generic;
using Garrofen.Models;
using ServiceStack;
namespace Garrofen.Web.Api.ServiceModel
{
    [Route("/GetCountries")]
    [Authenticate]
    [OpenDatabase]
    public class GetCountries : IReturn<GetCountriesResponse> { }

    public class GetCountriesResponse
    {
        public IEnumerable<CountryViewModel> Result { get; set; }

        public ResponseStatus ResponseStatus { get; set; }
    }
}
