/*
 * JSON wrapper exposing the createOrReplaceAllotments payload, whose allotments list an amount per
 * date.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Garrofen.Dto.TOR
{
    public class Allotments
    {
        [JsonProperty("createOrReplaceAllotments")]
        public CreateOrReplaceAllotments CreateOrReplaceAllotments { get; set; }
    }
}
