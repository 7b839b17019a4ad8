// Stand-in for the Mollie.Api client (not served here): only the members this project calls.
namespace Mollie.Api.Models.Refund
{
    public class RefundResponse
    {
        public string Id { get; set; }
        public string Status { get; set; }
        public Amount Amount { get; set; }
        public string Description { get; set; }
        public string PaymentId { get; set; }
        public System.DateTime? CreatedAt { get; set; }
    }
}
