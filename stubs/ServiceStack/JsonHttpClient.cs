// Stand-in for ServiceStack (not served in a version that runs here): only the members this project calls.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Reflection;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using ServiceStack.Text;

namespace ServiceStack
{
    /// <summary>
    /// JSON client over HttpClient. A request DTO goes to the first of its [Route]s that allows the verb and whose
    /// {placeholders} all have values, else to /json/reply/{TypeName}; GET and DELETE carry the other properties in
    /// the query string, POST, PUT and PATCH send the DTO as JSON. A status outside 2xx throws WebServiceException.
    /// </summary>
    public class JsonHttpClient : IDisposable
    {
        public JsonHttpClient(string baseUri) { BaseUri = baseUri; }
        public string BaseUri { get; set; }
        public HttpClient HttpClient { get; set; }
        public string BearerToken { get; set; }
        public string UserName { get; set; }
        public string Password { get; set; }
        public bool AlwaysSendBasicAuthHeader { get; set; }
        public TimeSpan? Timeout { get; set; }
        public NameValueCollection Headers { get; } = new NameValueCollection();
        public void AddHeader(string name, string value) => Headers[name] = value;

        public Task<T> GetAsync<T>(IReturn<T> requestDto) => SendAsync<T>("GET", requestDto);
        public Task<T> GetAsync<T>(string relativeOrAbsoluteUrl) => SendAsync<T>("GET", relativeOrAbsoluteUrl, null);
        public Task<T> PostAsync<T>(IReturn<T> requestDto) => SendAsync<T>("POST", requestDto);
        public Task<T> PostAsync<T>(string relativeOrAbsoluteUrl, object request) => SendAsync<T>("POST", relativeOrAbsoluteUrl, request);
        public Task PostAsync(IReturnVoid requestDto) => SendAsync<string>("POST", requestDto);
        public Task<T> PostAsync<T>(object requestDto) => SendAsync<T>("POST", requestDto);
        public Task<T> PutAsync<T>(IReturn<T> requestDto) => SendAsync<T>("PUT", requestDto);
        public Task<T> PutAsync<T>(string relativeOrAbsoluteUrl, object request) => SendAsync<T>("PUT", relativeOrAbsoluteUrl, request);
        public Task PutAsync(IReturnVoid requestDto) => SendAsync<string>("PUT", requestDto);
        public Task<T> PutAsync<T>(object requestDto) => SendAsync<T>("PUT", requestDto);
        public Task<T> DeleteAsync<T>(IReturn<T> requestDto) => SendAsync<T>("DELETE", requestDto);
        public Task<T> DeleteAsync<T>(string relativeOrAbsoluteUrl) => SendAsync<T>("DELETE", relativeOrAbsoluteUrl, null);
        public Task<T> DeleteAsync<T>(object requestDto) => SendAsync<T>("DELETE", requestDto);
        public Task<T> CustomMethodAsync<T>(string httpVerb, string relativeOrAbsoluteUrl, object request, CancellationToken token = default(CancellationToken))
            => SendAsync<T>(httpVerb, relativeOrAbsoluteUrl, request, token);

        private Task<T> SendAsync<T>(string verb, object dto)
        {
            var hasBody = verb != "GET" && verb != "DELETE";
            return SendAsync<T>(verb, ToUrl(dto, verb, !hasBody), hasBody ? dto : null);
        }

        /// <summary>The path for a request DTO, with its values filled in (and, without a body, in the query string).</summary>
        public static string ToUrl(object dto, string verb, bool queryString)
        {
            var props = dto.GetType().GetProperties(BindingFlags.Public | BindingFlags.Instance).Where(p => p.CanRead && p.GetIndexParameters().Length == 0)
                .ToDictionary(p => p.Name, p => p.GetValue(dto), StringComparer.OrdinalIgnoreCase);
            string Placeholder(string v) => v.Trim('{', '}').TrimEnd('*');
            var route = dto.GetType().GetCustomAttributes<RouteAttribute>()
                .Where(r => string.IsNullOrEmpty(r.Verbs) || r.Verbs.Split(',', ' ').Any(v => v.Trim().Equals(verb, StringComparison.OrdinalIgnoreCase)))
                .Select(r => new { r.Path, Vars = r.Path.Split('/', '?').Where(s => s.StartsWith("{")).Select(Placeholder).ToList() })
                .Where(r => r.Vars.All(v => props.TryGetValue(v, out var val) && val != null))
                .OrderByDescending(r => r.Vars.Count).FirstOrDefault();
            var path = route == null ? "/json/reply/" + dto.GetType().Name
                : string.Join("/", route.Path.Split('/').Select(s => s.StartsWith("{") ? Uri.EscapeDataString(Format(props[Placeholder(s)])) : s));
            if (!queryString) return path;
            var used = route?.Vars ?? new List<string>();
            var query = props.Where(p => p.Value != null && !used.Contains(p.Key, StringComparer.OrdinalIgnoreCase))
                .Select(p => Uri.EscapeDataString(p.Key) + "=" + Uri.EscapeDataString(Format(p.Value))).ToList();
            return query.Count == 0 ? path : path + (path.Contains("?") ? "&" : "?") + string.Join("&", query);
        }

        private static string Format(object value) =>
            value is string s ? s : value is DateTime d ? d.ToString("o") : value.GetType().IsPrimitive || value is decimal || value is Enum
                ? Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture) : value.ToJsv();

        private string Absolute(string url) =>
            url.StartsWith("http://", StringComparison.OrdinalIgnoreCase) || url.StartsWith("https://", StringComparison.OrdinalIgnoreCase)
                ? url : (BaseUri ?? "").TrimEnd('/') + "/" + url.TrimStart('/');

        private async Task<T> SendAsync<T>(string verb, string url, object body, CancellationToken token = default(CancellationToken))
        {
            var client = HttpClient ?? (HttpClient = new HttpClient());
            var sendBasic = AlwaysSendBasicAuthHeader;
            while (true)
            {
                var message = new HttpRequestMessage(new HttpMethod(verb), Absolute(url));
                message.Headers.Accept.Add(new MediaTypeWithQualityHeaderValue("application/json"));
                foreach (string name in Headers) message.Headers.TryAddWithoutValidation(name, Headers[name]);
                if (!string.IsNullOrEmpty(BearerToken)) message.Headers.Authorization = new AuthenticationHeaderValue("Bearer", BearerToken);
                else if (sendBasic && UserName != null)
                    message.Headers.Authorization = new AuthenticationHeaderValue("Basic", Convert.ToBase64String(Encoding.UTF8.GetBytes(UserName + ":" + Password)));
                if (body != null) message.Content = new StringContent(body as string ?? body.ToJson(), Encoding.UTF8, "application/json");
                using (var cts = CancellationTokenSource.CreateLinkedTokenSource(token))
                {
                    if (Timeout != null) cts.CancelAfter(Timeout.Value);
                    using (var response = await client.SendAsync(message, cts.Token).ConfigureAwait(false))
                    {
                        if (response.StatusCode == HttpStatusCode.Unauthorized && !sendBasic && UserName != null && string.IsNullOrEmpty(BearerToken))
                        {
                            sendBasic = true;
                            continue;
                        }
                        var bytes = await response.Content.ReadAsByteArrayAsync().ConfigureAwait(false);
                        var text = Encoding.UTF8.GetString(bytes);
                        if (!response.IsSuccessStatusCode)
                            throw new WebServiceException(response.ReasonPhrase, (int)response.StatusCode, response.ReasonPhrase, text);
                        if (typeof(T) == typeof(string)) return (T)(object)text;
                        if (typeof(T) == typeof(byte[])) return (T)(object)bytes;
                        return text.Length == 0 ? default(T) : JsonSerializer.DeserializeFromString<T>(text);
                    }
                }
            }
        }

        /// <summary>
        /// Disposing does nothing in this stub, so the HttpClient it created or was given stays
        /// open; ServiceStack's JsonHttpClient disposes its HttpClient here.
        /// </summary>
        public void Dispose() { }
    }
}
