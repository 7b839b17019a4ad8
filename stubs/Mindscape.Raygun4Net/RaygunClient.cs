// Stand-in for Mindscape.Raygun4Net (not served here): only the members this project calls.
using System;
using System.Diagnostics;
using System.Linq;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using Newtonsoft.Json;

namespace Mindscape.Raygun4Net
{
    /// <summary>POSTs an exception report (error chain, version, user, machine) as JSON to ApiEndpoint with the key in X-ApiKey.</summary>
    public class RaygunClient
    {
        private static readonly HttpClient Http = new HttpClient();
        private readonly string _apiKey;
        public RaygunClient(string apiKey) { _apiKey = apiKey; }

        public Uri ApiEndpoint { get; set; } = new Uri("https://api.raygun.com/entries");
        public string ApplicationVersion { get; set; }
        public string User { get; set; }

        public void Send(Exception exception) => SendAsync(exception).GetAwaiter().GetResult();

        /// <summary>Sends on a worker thread; a failure to report is written to Trace and goes no further.</summary>
        public void SendInBackground(Exception exception) =>
            Task.Run(() => SendAsync(exception)).ContinueWith(t => Trace.WriteLine("Raygun report failed: " + t.Exception?.GetBaseException().Message),
                TaskContinuationOptions.OnlyOnFaulted);

        private async Task SendAsync(Exception exception)
        {
            var report = new
            {
                occurredOn = DateTime.UtcNow.ToString("o"),
                details = new
                {
                    machineName = Environment.MachineName,
                    version = ApplicationVersion,
                    user = new { identifier = User },
                    environment = new { osVersion = Environment.OSVersion.VersionString },
                    error = Error(exception)
                }
            };
            var request = new HttpRequestMessage(HttpMethod.Post, ApiEndpoint)
            {
                Content = new StringContent(JsonConvert.SerializeObject(report), Encoding.UTF8, "application/json")
            };
            request.Headers.Add("X-ApiKey", _apiKey);
            using (var response = await Http.SendAsync(request).ConfigureAwait(false)) response.EnsureSuccessStatusCode();
        }

        private static object Error(Exception e) => e == null ? null : new
        {
            className = e.GetType().FullName,
            message = e.Message,
            stackTrace = (e.StackTrace ?? "").Split('\n').Select(l => new { raw = l.Trim() }).ToArray(),
            innerError = Error(e.InnerException)
        };
    }
}
