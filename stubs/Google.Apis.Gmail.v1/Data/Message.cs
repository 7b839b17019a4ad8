// Stand-in for Google.Apis.Gmail.v1 (not served here): only the members this project calls.
using Newtonsoft.Json;

namespace Google.Apis.Gmail.v1.Data
{
    public class Message
    {
        [JsonProperty("id")] public string Id { get; set; }
        [JsonProperty("threadId")] public string ThreadId { get; set; }
        /// <summary>The whole RFC 822 message, base64url-encoded.</summary>
        [JsonProperty("raw")] public string Raw { get; set; }
    }
}
