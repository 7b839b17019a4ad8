// Stand-in for the Mollie.Api client (not served here): only the members this project calls.
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace Mollie.Api.Models.List
{
    /// <summary>A page of a list reply: the items are the one array inside "_embedded".</summary>
    public class ListResponse<T>
    {
        public int Count { get; set; }
        [JsonProperty("_embedded")] public JObject Embedded { get; set; }
        [JsonIgnore] public List<T> Items => Embedded?.Properties().FirstOrDefault()?.Value.ToObject<List<T>>() ?? new List<T>();
    }
}
