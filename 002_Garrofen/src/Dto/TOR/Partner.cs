using Newtonsoft.Json;

namespace Garrofen.Dto.TOR
{
    /// <summary>
    /// A partner on the TOR platform with its accommodations and the bookings updated since a moment.
    /// </summary>
    public class Partner
    {
        [JsonProperty("id")]
        public string Id { get; set; }

        [JsonProperty("name")]
        public string Name { get; set; }

        [JsonProperty("accommodations")]
        public Accommodation[] Accommodations { get; set; }

        [JsonProperty("updatedBookings")]
        public UpdatedBooking[] UpdatedBookings { get; set; }
    }
}
