// Stand-in for GraphQL.Client (not served here): only the members this project calls.
using System;
using System.Net.Http;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using GraphQL.Client.Serializer.Newtonsoft;

namespace GraphQL.Client.Http
{
    /// <summary>POSTs each request as JSON to the endpoint; a non-2xx reply that is no GraphQL answer throws HttpRequestException.</summary>
    public class GraphQLHttpClient : IDisposable
    {
        private readonly Uri _endpoint;
        private readonly NewtonsoftJsonSerializer _serializer;

        public GraphQLHttpClient(string endPoint, NewtonsoftJsonSerializer serializer)
        {
            _endpoint = new Uri(endPoint);
            _serializer = serializer;
        }

        public HttpClient HttpClient { get; } = new HttpClient();

        public Task<GraphQLResponse<T>> SendQueryAsync<T>(GraphQLRequest request, CancellationToken cancellationToken = default(CancellationToken)) =>
            SendAsync<T>(request, cancellationToken);

        public Task<GraphQLResponse<T>> SendMutationAsync<T>(GraphQLRequest request, CancellationToken cancellationToken = default(CancellationToken)) =>
            SendAsync<T>(request, cancellationToken);

        private async Task<GraphQLResponse<T>> SendAsync<T>(GraphQLRequest request, CancellationToken cancellationToken)
        {
            var content = new StringContent(_serializer.Serialize(request), Encoding.UTF8, "application/json");
            using (var response = await HttpClient.PostAsync(_endpoint, content, cancellationToken).ConfigureAwait(false))
            {
                var text = await response.Content.ReadAsStringAsync().ConfigureAwait(false);
                // A failing reply throws HttpRequestException in this stub, unlike the library's
                // client, which throws its own GraphQLHttpRequestException; here a failing reply
                // whose text starts with a brace is read as a GraphQL answer.
                if (!response.IsSuccessStatusCode && !text.TrimStart().StartsWith("{"))
                    throw new HttpRequestException((int)response.StatusCode + " " + response.ReasonPhrase + ": " + text);
                return _serializer.Deserialize<GraphQLResponse<T>>(text);
            }
        }

        public void Dispose() => HttpClient.Dispose();
    }
}
