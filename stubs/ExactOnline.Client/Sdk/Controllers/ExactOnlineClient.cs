// Stand-in for the Exact Online .NET client (not served here): only the members this project calls.
using System;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Text;
using ExactOnline.Client.Sdk.Delegates;
using ExactOnline.Client.Sdk.Exceptions;
using ExactOnline.Client.Sdk.Helpers;
using Newtonsoft.Json.Linq;

namespace ExactOnline.Client.Sdk.Controllers
{
    /// <summary>Calls {exactOnlineUrl}/api/v1/{division}/... with the delegate's bearer token and keeps the last rate limit headers.</summary>
    public class ExactOnlineClient
    {
        private static readonly HttpClient Http = new HttpClient();
        private readonly string _baseUrl;
        private readonly AccessTokenManagerDelegate _accessToken;

        public ExactOnlineClient(string exactOnlineUrl, int division, AccessTokenManagerDelegate accessTokenDelegate)
        {
            _baseUrl = exactOnlineUrl.TrimEnd(new[] { (char)47 });
            _accessToken = accessTokenDelegate;
            Division = division;
        }

        /// <summary>Works in the signed-in user's current division.</summary>
        public ExactOnlineClient(string exactOnlineUrl, AccessTokenManagerDelegate accessTokenDelegate) : this(exactOnlineUrl, 0, accessTokenDelegate)
        {
            var me = Send(HttpMethod.Get, "/api/v1/current/Me?$select=CurrentDivision", null);
            Division = (int)Data(JObject.Parse(me)).First()["CurrentDivision"];
        }

        public int Division { get; }
        public EolResponseHeader EolResponseHeader { get; } = new EolResponseHeader();

        public ExactOnlineQuery<T> For<T>() where T : class => new ExactOnlineQuery<T>(this);

        internal string DivisionUrl => "/api/v1/" + Division + "/";

        /// <summary>The rows of an OData reply: d.results, d as an array, or d as the single row.</summary>
        internal static JToken[] Data(JObject reply)
        {
            var d = reply["d"];
            if (d is JArray array) return array.ToArray();
            if (d?["results"] is JArray results) return results.ToArray();
            return d == null ? new JToken[0] : new[] { d };
        }

        internal string Send(HttpMethod method, string pathOrUrl, string json)
        {
            var url = pathOrUrl.StartsWith("http", StringComparison.OrdinalIgnoreCase) ? pathOrUrl : _baseUrl + pathOrUrl;
            var request = new HttpRequestMessage(method, url);
            request.Headers.Authorization = new AuthenticationHeaderValue("Bearer", _accessToken());
            request.Headers.Accept.Add(new MediaTypeWithQualityHeaderValue("application/json"));
            if (json != null) request.Content = new StringContent(json, Encoding.UTF8, "application/json");
            using (var response = Http.SendAsync(request).GetAwaiter().GetResult())
            {
                var limits = EolResponseHeader.RateLimit;
                limits.MinutelyLimit = Header(response, "X-RateLimit-Minutely-Limit") is string l ? int.Parse(l) : limits.MinutelyLimit;
                limits.MinutelyRemaining = Header(response, "X-RateLimit-Minutely-Remaining") is string r ? int.Parse(r) : limits.MinutelyRemaining;
                limits.MinutelyReset = Header(response, "X-RateLimit-Minutely-Reset") is string s ? long.Parse(s) : limits.MinutelyReset;
                var text = response.Content.ReadAsStringAsync().GetAwaiter().GetResult();
                if (response.StatusCode == HttpStatusCode.NotFound) throw new NotFoundException(url + ": " + text);
                // Here every failed status other than 404, including 400 and 401, throws
                // HttpRequestException carrying the status code and reply text, whereas the Exact
                // Online client throws its own exception types, such as UnauthorizedException or
                // BadRequestException.
                if (!response.IsSuccessStatusCode) throw new HttpRequestException((int)response.StatusCode + " " + response.ReasonPhrase + ": " + text);
                return text;
            }
        }

        private static string Header(HttpResponseMessage response, string name) =>
            response.Headers.TryGetValues(name, out var values) ? values.FirstOrDefault() : null;
    }
}
