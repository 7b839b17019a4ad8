// Stand-in for the PostcodeAPI.nu client (not served here): only the members this project calls.
using System.Collections.Generic;
using Newtonsoft.Json;

namespace PostcodeAPI.Model
{
    public class PostcodeArea
    {
        [JsonProperty("postcode")] public string Postcode { get; set; }
        [JsonProperty("city")] public City City { get; set; }
        [JsonProperty("streets")] public List<string> Streets { get; set; }
    }
}
