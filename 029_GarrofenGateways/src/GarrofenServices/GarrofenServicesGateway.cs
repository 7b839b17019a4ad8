/*
 * Fetches the connection details for one of a user's databases from a ServiceStack JSON service
 * and copies them into a Database. The JsonHttpClient is built once per instance over the
 * HttpClient that IProvideHttpClient returns for GarrofenServices. Each async call gets a
 * managed-identity token before it sends GetDatabaseConnection, and GetDatabase offers the same
 * lookup to callers that cannot await.
 */
using Garrofen.Api.Services;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Gateways.Interfaces.GarrofenServices;
using Microsoft.Azure.Services.AppAuthentication;
using Microsoft.Extensions.Configuration;
using ServiceStack;
using System.Net.Http.Headers;
using System.Threading.Tasks;

using IConfiguration = Microsoft.Extensions.Configuration.IConfiguration;

namespace Garrofen.Gateways.GarrofenServices
{
    public class GarrofenServicesGateway : IGarrofenServicesGateway
    {
        readonly JsonHttpClient _gateway;
        readonly IConfiguration _configuration;
        public GarrofenServicesGateway(IProvideHttpClient httpClient, IConfiguration configuration)
        {
            _configuration = configuration;
            _gateway = new JsonHttpClient("https://services.example/api/");
            // Swaps in the provider's HttpClient, so every request from this gateway goes through
            // that client.
            _gateway.HttpClient = httpClient.GetClient(HttpClientType.GarrofenServices);
        }

        /// <summary>
        /// Gets a fresh managed-identity token on each call for the resource in
        /// AAD:GarrofenServicesResource. It is set both as the client's bearer token and as the
        /// default Authorization header of the shared HttpClient, so other users of that client
        /// also send it.
        /// </summary>
        public async Task<Database> GetDatabaseAsync(string username, int databaseId)
        {
            string resource = _configuration["AAD:GarrofenServicesResource"];
            // Both token assignments come before GetAsync, which sends the request carrying them.
            _gateway.BearerToken = await GetTokenAsync(resource);
            _gateway.HttpClient.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("Bearer", _gateway.BearerToken);
            // Expects response.Database to be filled in. Its fields are copied one by one, so a
            // field added to the response is not carried over unless it is listed here.
            GetDatabaseConnectionResponse response = await _gateway.GetAsync(new GetDatabaseConnection { Username = username, ID = databaseId });

            return new Database
            {
                ID = response.Database.ID,
                Name = response.Database.Name,
                DisplayName = response.Database.DisplayName,
                Server = response.Database.Server,
                Password = response.Database.Password
            };
        }
        /// <summary>
        /// Blocking form of GetDatabaseAsync, run through AsyncHelpers.RunSync for callers that
        /// can't await.
        /// </summary>
        public Database GetDatabase(string username, int databaseId)
        {
            return AsyncHelpers.RunSync(async () =>
            {
                  return await GetDatabaseAsync(username, databaseId);
            });
        }

        async Task<string> GetTokenAsync(string resource)
        {
            // A new AzureServiceTokenProvider is created on each call and asked for a token for
            // the given resource.
            var azureServiceTokenProvider = new AzureServiceTokenProvider();
            string token = await azureServiceTokenProvider.GetAccessTokenAsync(resource);
            return token;
        }
    }
}
