// Stand-in for GraphQL.Client (not served here): only the members this project calls.
using Newtonsoft.Json;

namespace GraphQL
{
    public class GraphQLResponse<T>
    {
        [JsonProperty("data")] public T Data { get; set; }
        [JsonProperty("errors")] public GraphQLError[] Errors { get; set; }
    }
}
