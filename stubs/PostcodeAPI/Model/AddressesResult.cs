// Stand-in for the PostcodeAPI.nu client (not served here): only the members this project calls.
using Newtonsoft.Json;

namespace PostcodeAPI.Model
{
    /// <summary>The HAL reply of an address search: the addresses sit in "_embedded".</summary>
    public class AddressesResult
    {
        [JsonProperty("_embedded")] public AddressesEmbedded Embedded { get; set; }
    }
}
