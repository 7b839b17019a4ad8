// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
namespace BuckarooSdk.Services.PayPerEmail
{
    public class PayPerEmailPaymentInvitationRequest
    {
        public string PaymentMethodsAllowed { get; set; }
        public System.DateTime? ExpirationDate { get; set; }
        public bool MerchantSendsEmail { get; set; }
        public string CustomerEmail { get; set; }
        public int CustomerGender { get; set; }
        public string CustomerFirstName { get; set; }
        public string CustomerLastName { get; set; }
        public string Attachment { get; set; }
    }
}
