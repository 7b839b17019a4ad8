// Stand-in for the Mollie.Api client (not served here): only the members this project calls.
using System.Net.Http;
using System.Threading.Tasks;
using Mollie.Api.Models.Payment.Request;
using Mollie.Api.Models.Payment.Response;

namespace Mollie.Api.Client
{
    public class PaymentClient : MollieClientBase
    {
        public PaymentClient(string apiKey, HttpClient httpClient = null, string baseUrl = DefaultBaseUrl) : base(apiKey, httpClient, baseUrl) { }

        public Task<PaymentResponse> CreatePaymentAsync(PaymentRequest paymentRequest, bool includeQrCode = false) =>
            SendAsync<PaymentResponse>(HttpMethod.Post, "payments" + Query(("include", includeQrCode ? "details.qrCode" : null)), paymentRequest);

        public Task<PaymentResponse> GetPaymentAsync(string paymentId, bool testmode = false, bool includeQrCode = false, bool includeRemainderDetails = false)
        {
            // With both flags set, only details.qrCode is asked for here, while the real client
            // requests both includes.
            var include = includeQrCode ? "details.qrCode" : includeRemainderDetails ? "details.remainderDetails" : null;
            return SendAsync<PaymentResponse>(HttpMethod.Get, "payments/" + paymentId + Query(("testmode", testmode ? (object)true : null), ("include", include)));
        }
    }
}
