/*
 * JSON wrapper whose "rentalUnits" array is read into RentalUnit objects by key.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Garrofen.Dto.TOR
{
    public class Accommodation    {
        [JsonProperty("rentalUnits")]
        public RentalUnit[] RentalUnits { get; set; }
    }
}
