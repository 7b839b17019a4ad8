// Stand-in for the Mollie.Api client (not served here): only the members this project calls.
using System;
using Newtonsoft.Json;

namespace Mollie.Api.Models.Payment.Response
{
    public class PaymentResponse
    {
        public string Id { get; set; }
        public string Status { get; set; }
        public Amount Amount { get; set; }
        public string Description { get; set; }
        public string Method { get; set; }
        public DateTime? PaidAt { get; set; }
        [JsonProperty("_links")] public PaymentResponseLinks Links { get; set; }
    }
}
