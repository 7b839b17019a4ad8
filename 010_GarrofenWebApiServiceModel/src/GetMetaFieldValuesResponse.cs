/*
 * Response DTO for a meta-field value lookup. It returns plain strings in Result and any error in
 * ResponseStatus.
 */
using System.Collections.Generic;
using ServiceStack;

namespace Garrofen.Web.Api.ServiceModel
{
    public class GetMetaFieldValuesResponse
    {
        public IEnumerable<string> Result { get; set; }

        public ResponseStatus ResponseStatus { get; set; }
    }
}
