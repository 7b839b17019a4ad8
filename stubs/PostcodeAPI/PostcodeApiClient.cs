// Stand-in for the PostcodeAPI.nu client (not served here): only the members this project calls.
using System;
using System.Net.Http;
using Newtonsoft.Json;
using PostcodeAPI.Model;

namespace PostcodeAPI
{
    /// <summary>
    /// GETs {base}/postcodes/{postcode} and {base}/addresses/?postcode=..&amp;number=.. with the key in X-Api-Key;
    /// a non-2xx reply throws HttpRequestException. The default address is the appSetting PostcodeAPI.ApiUrl of the
    /// program's config when it holds one.
    /// </summary>
    public class PostcodeApiClient
    {
        public const string DefaultBaseUrl = "https://api.postcodeapi.nu/v2/";
        private static readonly HttpClient Http = new HttpClient();
        private readonly string _apiKey;
        private readonly string _baseUrl;

        public PostcodeApiClient(string apiKey, string baseUrl = DefaultBaseUrl)
        {
            _apiKey = apiKey;
            if (baseUrl == DefaultBaseUrl) baseUrl = System.Configuration.ConfigurationManager.AppSettings["PostcodeAPI.ApiUrl"] ?? baseUrl;
            _baseUrl = baseUrl.EndsWith("/") ? baseUrl : baseUrl + "/";
        }

        public PostcodeArea GetPostcode(string postcode) =>
            Get<PostcodeArea>("postcodes/" + Uri.EscapeDataString(Normalize(postcode)));

        public AddressesResult GetAddress(string postcode, int number) =>
            Get<AddressesResult>("addresses/?postcode=" + Uri.EscapeDataString(Normalize(postcode)) + "&number=" + number);

        private static string Normalize(string postcode) => (postcode ?? "").Replace(" ", "").ToUpperInvariant();

        private T Get<T>(string path)
        {
            var request = new HttpRequestMessage(HttpMethod.Get, _baseUrl + path);
            request.Headers.Add("X-Api-Key", _apiKey);
            using (var response = Http.SendAsync(request).GetAwaiter().GetResult())
            {
                response.EnsureSuccessStatusCode();
                return JsonConvert.DeserializeObject<T>(response.Content.ReadAsStringAsync().GetAwaiter().GetResult());
            }
        }
    }
}
