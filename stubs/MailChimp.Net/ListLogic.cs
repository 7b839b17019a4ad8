// Stand-in for MailChimp.Net (not served here): only the members this project calls.
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Text;
using System.Threading.Tasks;
using MailChimp.Net.Models;
using Newtonsoft.Json.Linq;

namespace MailChimp.Net
{
    public class ListLogic
    {
        private static readonly HttpClient Http = new HttpClient();
        private readonly string _apiKey;
        private readonly string _baseUrl;
        public ListLogic(string apiKey, string baseUrl) { _apiKey = apiKey; _baseUrl = baseUrl; }

        /// <summary>All lists of the account, fetched page by page (GET lists?count=&amp;offset=, basic auth with the key).</summary>
        public async Task<IEnumerable<List>> GetAllAsync()
        {
            var result = new List<List>();
            const int pageSize = 100;
            while (true)
            {
                var page = await SendAsync(_apiKey, new HttpRequestMessage(HttpMethod.Get, _baseUrl + "lists?fields=lists.id,lists.name,total_items&count=" + pageSize + "&offset=" + result.Count)).ConfigureAwait(false);
                var lists = page["lists"]?.ToObject<List<List>>() ?? new List<List>();
                result.AddRange(lists);
                if (lists.Count < pageSize || result.Count >= (int?)page["total_items"]) return result;
            }
        }

        /// <summary>Sends with basic auth by the key; a failing status throws with the answer's text.</summary>
        internal static async Task<JObject> SendAsync(string apiKey, HttpRequestMessage request)
        {
            request.Headers.Authorization = new AuthenticationHeaderValue("Basic", Convert.ToBase64String(Encoding.UTF8.GetBytes("apikey:" + apiKey)));
            using (var response = await Http.SendAsync(request).ConfigureAwait(false))
            {
                var text = await response.Content.ReadAsStringAsync().ConfigureAwait(false);
                if (!response.IsSuccessStatusCode) throw new HttpRequestException((int)response.StatusCode + " " + response.ReasonPhrase + ": " + text);
                return JObject.Parse(text);
            }
        }
    }
}
