// Stand-in for the Mollie.Api client (not served here): only the members this project calls.
using System.Net.Http;
using System.Threading.Tasks;
using Mollie.Api.Models.List;
using Mollie.Api.Models.Refund;

namespace Mollie.Api.Client
{
    public class RefundClient : MollieClientBase
    {
        public RefundClient(string apiKey, HttpClient httpClient = null, string baseUrl = DefaultBaseUrl) : base(apiKey, httpClient, baseUrl) { }

        public Task<RefundResponse> CreateRefundAsync(string paymentId, RefundRequest refundRequest) =>
            SendAsync<RefundResponse>(HttpMethod.Post, "payments/" + paymentId + "/refunds", refundRequest);

        /// <summary>The refunds of one payment, at most <paramref name="limit"/> of them.</summary>
        public Task<ListResponse<RefundResponse>> GetRefundListAsync(string paymentId, int? limit = null, bool testmode = false) =>
            SendAsync<ListResponse<RefundResponse>>(HttpMethod.Get, "payments/" + paymentId + "/refunds" + Query(("limit", limit), ("testmode", testmode ? (object)true : null)));
    }
}
