// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
namespace BuckarooSdk.Services.Ideal.TransactionRequest
{
    public class IdealPayRequest
    {
        /// <summary>The customer's bank (BIC), so the checkout skips the bank choice.</summary>
        public string Issuer { get; set; }
    }
}
