// Stand-in for the Mandrill.net client (not served here): only the members this project calls.
using System;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace Mandrill
{
    /// <summary>
    /// Posts JSON (with the API key) to {base}/{call}.json, where base is the HttpClient's BaseAddress, else the
    /// appSetting Mandrill.ApiUrl of the program's config when it holds one, else the public Mandrill address. A non-2xx reply throws MandrillException with the service's message.
    /// </summary>
    public class MandrillApi
    {
        public const string DefaultBaseUrl = "https://mandrillapp.com/api/1.0/";
        private readonly HttpClient _http;
        public MandrillApi(string apiKey, HttpClient httpClient = null)
        {
            ApiKey = apiKey;
            _http = httpClient ?? new HttpClient();
            Templates = new MandrillTemplatesApi(this);
            Messages = new MandrillMessagesApi(this);
        }
        public string ApiKey { get; }
        public MandrillTemplatesApi Templates { get; }
        public MandrillMessagesApi Messages { get; }

        internal async Task<T> PostAsync<T>(string call, JObject body)
        {
            body["key"] = ApiKey;
            var url = new Uri(_http.BaseAddress ?? new Uri(System.Configuration.ConfigurationManager.AppSettings["Mandrill.ApiUrl"] ?? DefaultBaseUrl), call + ".json");
            using (var response = await _http.PostAsync(url, new StringContent(body.ToString(), Encoding.UTF8, "application/json")).ConfigureAwait(false))
            {
                var text = await response.Content.ReadAsStringAsync().ConfigureAwait(false);
                if (!response.IsSuccessStatusCode)
                    throw new MandrillException((int)response.StatusCode, text);
                return JsonConvert.DeserializeObject<T>(text);
            }
        }
    }
}
