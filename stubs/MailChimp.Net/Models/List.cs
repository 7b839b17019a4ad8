// Stand-in for MailChimp.Net (not served here): only the members this project calls.
using Newtonsoft.Json;

namespace MailChimp.Net.Models
{
    /// <summary>A list (audience).</summary>
    public class List
    {
        [JsonProperty("id")] public string Id { get; set; }
        [JsonProperty("name")] public string Name { get; set; }
    }
}
