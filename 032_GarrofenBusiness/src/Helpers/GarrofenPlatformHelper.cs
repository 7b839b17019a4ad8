/*
 * A typed client for the platform's OTA service. Each public method posts a request DTO through a
 * ServiceStack JsonHttpClient and returns the deserialized response. The constructor sets the base
 * address, takes an HttpClient from the provider, enforces a five-minute timeout and adds a fixed
 * ParkID header. Init must run before any request so that the basic credentials are attached.
 * Dispose releases nothing.
 */
using System;
using System.Text;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.OTA.Classes;
using Garrofen.OTA.Classes.Definitions;
using ServiceStack;
using ServiceStack.Text;

namespace Garrofen.Business.Helpers
{
    public class GarrofenPlatformHelper : IDisposable, IGarrofenPlatformHelper
    {
        private static readonly object _lockobject = new object();

        private JsonHttpClient _client;
        private string _baseUrl = "https://platform.example/ota/"; 

        public GarrofenPlatformHelper(IProvideHttpClient provideHttpClient)
        {
            _client = new JsonHttpClient(_baseUrl);
            // The HttpClient instance comes from the provider, so the timeout change below is made
            // on that instance.
            _client.HttpClient = provideHttpClient.GetClient(Garrofen.Business.Interfaces.Helpers.HttpClientType.Bookingcom);

            // HttpClient throws InvalidOperationException if Timeout is set after it has started
            // sending requests. Guarding with the comparison leaves a reused client that is
            // already at five minutes untouched.
            if (_client.HttpClient.Timeout != TimeSpan.FromMinutes(5))
            {
                _client.HttpClient.Timeout = TimeSpan.FromMinutes(5);
            }

            // Credentials go out on every request through the explicit header added in Init,
            // rather than only after an authentication challenge.
            _client.AlwaysSendBasicAuthHeader = false;
            _client.Headers.Add("ParkID", "bookzoplatform");
        }

        public void Init(string username, string password)
        {
            _client.UserName = username;
            _client.Password = password;
            // The header value is "Basic " followed by the Base64 of the UTF-8 bytes of username,
            // colon and password.
            var plainTextBytes = System.Text.Encoding.UTF8.GetBytes(username + ":" + password);
            _client.AddHeader("Authorization", "Basic " + Convert.ToBase64String(plainTextBytes));
        }

        public async Task<AccommodationsResponse> Accommodations(AccommodationsRequest request)
        {
            // ServiceStack derives the request URL from the request DTO type relative to the base
            // address. An error status surfaces as an exception to the caller, not as a null
            // response.
            var response = await _client.PostAsync<AccommodationsResponse>(request);
            return response;
        }

        public async Task<CostsResponse> Costs(CostsRequest request)
        {
            var response = await _client.PostAsync<CostsResponse>(request);
            return response;
        }
        public async Task<ArrangementsResponse> Arrangements(Garrofen.OTA.Classes.ArrangementsRequest request)
        {
            var response = await _client.PostAsync<ArrangementsResponse>(request);
            return response;
        }

        public async Task<ActionsResponse> Actions(ActionsRequest request)
        {
            var response = await _client.PostAsync<ActionsResponse>(request);
            return response;
        }

        public async Task<RateplansResponse> Rateplans(RateplansRequest request)
        {
            var response = await _client.PostAsync<RateplansResponse>(request);
            return response;
        }

        public async Task<PricesResponse> Prices(PricesRequest request)
        {
            var response = await _client.PostAsync<PricesResponse>(request);
            return response;
        }

        public async Task<GuestsResponse> Guests(GuestsRequest request)
        {
            var response = await _client.PostAsync<GuestsResponse>(request);
            return response;
        }

        public async Task<ReservationsResponse> Reservations(ReservationsRequest request)
        {
            var response = await _client.PostAsync<ReservationsResponse>(request);
            return response;
        }

        public async Task<CountriesResponse> Countries(CountriesRequest request)
        {
            var response = await _client.PostAsync<CountriesResponse>(request);
            return response;
        }

        public async Task<LanguagesResponse> Languages(LanguagesRequest request)
        {
            var response = await _client.PostAsync<LanguagesResponse>(request);
            return response;
        }

        public void Dispose()
        {
        }

        public async Task<GetUpdatesResponse> GetUpdates(Garrofen.OTA.Classes.GetUpdates request)
        {
            var response = await _client.PostAsync<GetUpdatesResponse>(request);
            return response;
        }

        public async Task<bool> MarkUpdateReceived(MarkUpdateReceived request)
        {
            // The service's reply body is deserialized directly as a boolean.
            var response = await _client.PostAsync<bool>(request);
            return response;
        }

        public async Task<Guest> GetGuest(int id)
        {
            // The request DTO is built here from the guest id alone.
            var response = await _client.PostAsync<Guest>(new GetGuest { Id = id });
            return response;
        }

        public async Task<ParkSettingsResponse> ParkSettings(ParkSettingsRequest request)
        {
            var response = await _client.PostAsync<ParkSettingsResponse>(request);
            return response;
        }

        public async Task<FeaturesResponse> Features(FeaturesRequest request)
        {
            var response = await _client.PostAsync<FeaturesResponse>(request);
            return response;
        }

        public async Task<GroupResponse> Groups(GroupsRequest request)
        {
            var response = await _client.PostAsync<GroupResponse>(request);
            return response;
        }

        public async Task<bool> RemoveNonExistingPrices(RemoveNonExistingPricesRequest request)
        {
            var response = await _client.PostAsync<bool>(request);
            return response;
        }
    }
}
