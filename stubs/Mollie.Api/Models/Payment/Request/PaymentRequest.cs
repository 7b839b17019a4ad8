// Stand-in for the Mollie.Api client (not served here): only the members this project calls.
namespace Mollie.Api.Models.Payment.Request
{
    public class PaymentRequest
    {
        public Amount Amount { get; set; }
        public string Description { get; set; }
        public string RedirectUrl { get; set; }
        public string WebhookUrl { get; set; }
        public string Method { get; set; }
    }
}
