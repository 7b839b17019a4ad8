// Stand-in for the PostcodeAPI.nu client (not served here): only the members this project calls.
using Newtonsoft.Json;

namespace PostcodeAPI.Model
{
    public class Address
    {
        [JsonProperty("street")] public string Street { get; set; }
        [JsonProperty("number")] public int Number { get; set; }
        [JsonProperty("postcode")] public string Postcode { get; set; }
        [JsonProperty("city")] public City City { get; set; }
    }
}
