// Stand-in for the Mollie.Api client (not served here): only the members this project calls.
using System;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Text;
using System.Threading.Tasks;
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;

namespace Mollie.Api.Client
{
    /// <summary>Sends JSON with the API key as bearer token to {baseUrl}{path}; a non-2xx reply throws MollieApiException.
    /// The default address is the appSetting Mollie.ApiUrl of the program's config when it holds one.</summary>
    public abstract class MollieClientBase
    {
        public const string DefaultBaseUrl = "https://api.mollie.com/v2/";
        private static readonly HttpClient SharedHttp = new HttpClient();
        internal static readonly JsonSerializerSettings Json = new JsonSerializerSettings
        {
            ContractResolver = new CamelCasePropertyNamesContractResolver(),
            NullValueHandling = NullValueHandling.Ignore
        };
        private readonly string _apiKey;
        private readonly HttpClient _http;
        private readonly string _baseUrl;

        protected MollieClientBase(string apiKey, HttpClient httpClient = null, string baseUrl = DefaultBaseUrl)
        {
            _apiKey = apiKey;
            _http = httpClient ?? SharedHttp;
            // When the default address is passed, the appSetting Mollie.ApiUrl replaces it if it
            // is set; Mollie.Api itself reads no config setting and sends to the address it is
            // given or its own default.
            if (baseUrl == DefaultBaseUrl) baseUrl = System.Configuration.ConfigurationManager.AppSettings["Mollie.ApiUrl"] ?? baseUrl;
            _baseUrl = baseUrl.EndsWith("/") ? baseUrl : baseUrl + "/";
        }

        protected async Task<T> SendAsync<T>(HttpMethod method, string path, object body = null)
        {
            var request = new HttpRequestMessage(method, _baseUrl + path);
            request.Headers.Authorization = new AuthenticationHeaderValue("Bearer", _apiKey);
            if (body != null) request.Content = new StringContent(JsonConvert.SerializeObject(body, Json), Encoding.UTF8, "application/json");
            using (var response = await _http.SendAsync(request).ConfigureAwait(false))
            {
                var text = await response.Content.ReadAsStringAsync().ConfigureAwait(false);
                if (!response.IsSuccessStatusCode)
                {
                    MollieErrorMessage details;
                    try { details = JsonConvert.DeserializeObject<MollieErrorMessage>(text, Json); }
                    catch (JsonException) { details = null; }
                    throw new MollieApiException(details ?? new MollieErrorMessage { Status = (int)response.StatusCode, Title = response.ReasonPhrase, Detail = text });
                }
                return JsonConvert.DeserializeObject<T>(text, Json);
            }
        }

        protected static string Query(params (string Name, object Value)[] items)
        {
            var sb = new StringBuilder();
            foreach (var (name, value) in items)
                if (value != null) sb.Append(sb.Length == 0 ? "?" : "&").Append(name).Append('=').Append(Uri.EscapeDataString(Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture).ToLowerInvariant()));
            return sb.ToString();
        }
    }
}
