// Stand-in for the Mandrill.net client (not served here): only the members this project calls.
using Newtonsoft.Json;

namespace Mandrill.Model
{
    public class MandrillSendMessageResponse
    {
        [JsonProperty("_id")] public string Id { get; set; }
        [JsonProperty("email")] public string Email { get; set; }
        [JsonProperty("status")] public string Status { get; set; }
        [JsonProperty("reject_reason")] public string RejectReason { get; set; }
    }
}
