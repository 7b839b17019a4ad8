// Stand-in for the PostcodeAPI.nu client (not served here): only the members this project calls.
using System.Collections.Generic;
using Newtonsoft.Json;

namespace PostcodeAPI.Model
{
    public class AddressesEmbedded
    {
        [JsonProperty("addresses")] public List<Address> Addresses { get; set; }
    }
}
