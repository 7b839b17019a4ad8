// Stand-in for GraphQL.Client (not served here): only the members this project calls.
using Newtonsoft.Json;

namespace GraphQL
{
    public class GraphQLError
    {
        [JsonProperty("message")] public string Message { get; set; }
    }
}
