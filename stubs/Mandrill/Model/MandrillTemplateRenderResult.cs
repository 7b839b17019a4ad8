// Stand-in for the Mandrill.net client (not served here): only the members this project calls.
using Newtonsoft.Json;

namespace Mandrill.Model
{
    public class MandrillTemplateRenderResult
    {
        [JsonProperty("html")] public string Html { get; set; }
    }
}
