// Stand-in for the PostcodeAPI.nu client (not served here): only the members this project calls.
using Newtonsoft.Json;

namespace PostcodeAPI.Model
{
    public class City
    {
        [JsonProperty("id")] public string Id { get; set; }
        [JsonProperty("label")] public string Label { get; set; }
    }
}
