using Newtonsoft.Json;

namespace Garrofen.Dto.TOR
{
    /// <summary>
    /// A rentable unit of a TOR accommodation; its id is what an accommodation stores as TorCode.
    /// </summary>
    public class RentalUnit
    {
        [JsonProperty("id")]
        public string Id { get; set; }

        [JsonProperty("name")]
        public string Name { get; set; }
    }
}
