// Stand-in for the Mandrill.net client (not served here): only the members this project calls.
using Newtonsoft.Json;

namespace Mandrill.Model
{
    public class MandrillMailAddress
    {
        [JsonProperty("email")] public string Email { get; set; }
        [JsonProperty("name")] public string Name { get; set; }
        [JsonProperty("type")] public MandrillMailAddressType Type { get; set; }
    }
}
