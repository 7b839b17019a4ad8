// Stand-in for the Mollie.Api client (not served here): only the members this project calls.
namespace Mollie.Api.Models.Refund
{
    public class RefundRequest
    {
        public Amount Amount { get; set; }
        public string Description { get; set; }
    }
}
