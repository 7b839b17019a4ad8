// Stand-in for the Mandrill.net client (not served here): only the members this project calls.
using Newtonsoft.Json;

namespace Mandrill.Model
{
    public class MandrillMergeVar
    {
        [JsonProperty("name")] public string Name { get; set; }
        [JsonProperty("content")] public object Content { get; set; }
    }
}
