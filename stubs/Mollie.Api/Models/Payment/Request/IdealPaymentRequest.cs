// Stand-in for the Mollie.Api client (not served here): only the members this project calls.
namespace Mollie.Api.Models.Payment.Request
{
    public class IdealPaymentRequest : PaymentRequest
    {
        /// <summary>The customer's bank, so the checkout skips the bank choice.</summary>
        public string Issuer { get; set; }
    }
}
