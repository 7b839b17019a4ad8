/*
 * Holds either a partners list or a single partner, each under its own JSON key.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Garrofen.Dto.TOR
{
    public class Partners
    {
        [JsonProperty("partners")]
        public Partner[] PartnersList { get; set; }

        [JsonProperty("partner")]
        public Partner Partner { get; set; }
    }
}
