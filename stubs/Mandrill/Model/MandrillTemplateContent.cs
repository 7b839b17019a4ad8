// Stand-in for the Mandrill.net client (not served here): only the members this project calls.
using Newtonsoft.Json;

namespace Mandrill.Model
{
    public class MandrillTemplateContent
    {
        [JsonProperty("name")] public string Name { get; set; }
        [JsonProperty("content")] public string Content { get; set; }
    }
}
