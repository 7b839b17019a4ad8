// Stand-in for the Buckaroo .NET SDK (not served here): only the members this project calls.
using System;
using System.Globalization;
using System.Net.Http;
using System.Security.Cryptography;
using System.Text;
using System.Threading.Tasks;
using Newtonsoft.Json.Linq;

namespace BuckarooSdk.Configuration
{
    /// <summary>
    /// The website key, secret and checkout address of one merchant. Every request carries an HMAC-SHA256
    /// "hmac websiteKey:signature:nonce:time" Authorization header over key, method, address, time, nonce and body hash.
    /// Without an address given, the appSetting Buckaroo.ApiUrl of the program's config is taken when it holds one.
    /// </summary>
    public class BuckarooConnection
    {
        private static readonly HttpClient Http = new HttpClient();
        private readonly string _websiteKey;
        private readonly string _secretKey;
        private readonly CultureInfo _culture;
        private readonly string _baseUrl;

        public BuckarooConnection(string websiteKey, string secretKey, bool isLive, CultureInfo culture, string baseUrl = null)
        {
            _websiteKey = websiteKey;
            _secretKey = secretKey;
            _culture = culture;
            _baseUrl = baseUrl ?? System.Configuration.ConfigurationManager.AppSettings["Buckaroo.ApiUrl"] ?? (isLive ? "https://checkout.buckaroo.nl/" : "https://testcheckout.buckaroo.nl/");
            if (!_baseUrl.EndsWith("/")) _baseUrl += "/";
        }

        public async Task<JObject> SendAsync(string method, string path, JObject body)
        {
            var uri = new Uri(_baseUrl + path);
            var content = body?.ToString(Newtonsoft.Json.Formatting.None) ?? "";
            var time = DateTimeOffset.UtcNow.ToUnixTimeSeconds().ToString(CultureInfo.InvariantCulture);
            var nonce = Guid.NewGuid().ToString("N");
            string bodyHash = "";
            if (content.Length > 0)
                using (var md5 = MD5.Create()) bodyHash = Convert.ToBase64String(md5.ComputeHash(Encoding.UTF8.GetBytes(content)));
            var target = Uri.EscapeDataString((uri.Host + uri.PathAndQuery).ToLowerInvariant());
            string signature;
            using (var hmac = new HMACSHA256(Encoding.UTF8.GetBytes(_secretKey ?? "")))
                signature = Convert.ToBase64String(hmac.ComputeHash(Encoding.UTF8.GetBytes(_websiteKey + method + target + time + nonce + bodyHash)));
            var request = new HttpRequestMessage(new HttpMethod(method), uri);
            request.Headers.TryAddWithoutValidation("Authorization", "hmac " + _websiteKey + ":" + signature + ":" + nonce + ":" + time);
            request.Headers.TryAddWithoutValidation("Culture", _culture?.Name);
            if (content.Length > 0) request.Content = new StringContent(content, Encoding.UTF8, "application/json");
            using (var response = await Http.SendAsync(request).ConfigureAwait(false))
            {
                var text = await response.Content.ReadAsStringAsync().ConfigureAwait(false);
                if (!response.IsSuccessStatusCode) throw new HttpRequestException((int)response.StatusCode + " " + response.ReasonPhrase + ": " + text);
                return JObject.Parse(text);
            }
        }
    }
}
