// Stand-in for GraphQL.Client (not served here): only the members this project calls.
using Newtonsoft.Json;

namespace GraphQL
{
    public class GraphQLRequest
    {
        [JsonProperty("query")] public string Query { get; set; }
        [JsonProperty("operationName", NullValueHandling = NullValueHandling.Ignore)] public string OperationName { get; set; }
        [JsonProperty("variables", NullValueHandling = NullValueHandling.Ignore)] public object Variables { get; set; }
    }
}
