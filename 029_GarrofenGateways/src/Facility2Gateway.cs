/*
 * Calls the Facility2 web API through an HttpClient obtained from the client provider. Authorize
 * exchanges a username and password for an access token. CheckNotificationStatus posts a
 * notification request with that token as a bearer header and returns the parsed result. Both
 * calls use relative paths resolved against the base address. The bearer header is written into
 * the client's default headers, so it stays on that client for later requests.
 */
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Helpers;
using ServiceStack;

namespace Garrofen.Gateways
{
    public class Facility2Gateway : IFacility2Gateway
    {
        private const string BaseUri = "https://wish3-api.facility2.nl/";
        private const string AuthUri = "Authorize";
        private const string NotifyUri = "api/Notifications/CheckNotificationStatus";

        private HttpClient _httpClient;

        public Facility2Gateway(IProvideHttpClient httpClient)
        {
            _httpClient = httpClient.GetClient(Business.Interfaces.Helpers.HttpClientType.Facility2);
            // The base address is set only when absent, because the client comes from the provider
            // and HttpClient refuses a BaseAddress change once it has sent a request.
            if (_httpClient.BaseAddress == null)
                _httpClient.BaseAddress = new Uri(BaseUri);
        }

        public async Task<string> Authorize(string username, string password)
        {
            var request = new HttpRequestMessage(HttpMethod.Post, AuthUri);
            var elements = new List<KeyValuePair<string, string>>();
            elements.Add(new KeyValuePair<string, string>("grant_type", "password"));
            elements.Add(new KeyValuePair<string, string>("username", username));
            elements.Add(new KeyValuePair<string, string>("password", password));
            elements.Add(new KeyValuePair<string, string>("languagecode", "10"));
            elements.Add(new KeyValuePair<string, string>("koepeleid", "0"));
            request.Content = new FormUrlEncodedContent(elements);

            var response = await _httpClient.SendAsync(request);
            // The body is read as JSON whatever the status code, and only access_token is returned
            // from it.
            AuthorizeResult result = (await response.Content.ReadAsStringAsync()).FromJson<AuthorizeResult>();
            return result.access_token;
        }

        public async Task<NotificationResult> CheckNotificationStatus(NotificationRequest request, string bearerToken)
        {
            var client = new JsonHttpClient(BaseUri);
            _httpClient.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("Bearer", bearerToken);
            client.BearerToken = bearerToken;
            // ServiceStack's client is given the provider's HttpClient, so the post goes through
            // that client and its default headers.
            client.HttpClient = _httpClient;
            client.HttpClient.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("Bearer", bearerToken);

            var res = await client.PostAsync<NotificationResult>(NotifyUri, request);

            return res;
        }
    }
}
