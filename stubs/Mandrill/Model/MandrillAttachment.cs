// Stand-in for the Mandrill.net client (not served here): only the members this project calls.
using Newtonsoft.Json;

namespace Mandrill.Model
{
    public class MandrillAttachment
    {
        [JsonProperty("type")] public string Type { get; set; }
        [JsonProperty("name")] public string Name { get; set; }
        /// <summary>Sent base64-encoded, as Json.NET writes byte arrays.</summary>
        [JsonProperty("content")] public byte[] Content { get; set; }
    }
}
