// Stand-in for the Mollie.Api client (not served here): only the members this project calls.
namespace Mollie.Api.Models.Payment.Response
{
    public class PaymentResponseLinks
    {
        public UrlLink Self { get; set; }
        /// <summary>Where the customer pays.</summary>
        public UrlLink Checkout { get; set; }
    }
}
