/*
 * Calls the Lightspeed HTTP API through a ServiceStack JsonHttpClient. GetLightspeedClient runs
 * first. It sets global DateTime serialization, takes its base URL from the LightspeedBaseUrl
 * environment variable, reuses the given HttpClient and adds a bearer token. The other methods use
 * that client to list businesses, fetch one day's sales for a location, or register the Garrofen
 * provider for a location.
 */
using ServiceStack;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Threading.Tasks;

namespace Garrofen.Lightspeed
{
    public class LightspeedController
    {
        public static JsonHttpClient GetLightspeedClient(String accesstoken, HttpClient httpClient)
        {
            // support lightspeed legacy way of specifying the timezone (SS used to honor the local date)
            ServiceStack.Text.JsConfig<DateTime>.SerializeFn = (t) => t.ToString("yyyy-MM-ddTHH:mm:ssZ");
            // JsConfig settings are process-wide, so every later ServiceStack serialization of
            // these types uses this format, and a null nullable date is written as the text NULL.
            ServiceStack.Text.JsConfig<DateTime?>.SerializeFn = (t) => t == null ? "NULL" : t.Value.ToString("yyyy-MM-ddTHH:mm:ssZ");

            var client = new JsonHttpClient(System.Environment.GetEnvironmentVariable("LightspeedBaseUrl"));
            client.HttpClient = httpClient;
            client.AddHeader("Authorization", "Bearer " + accesstoken);
            return client;

        }

        //GET f/data/businesses
        public static async Task<List<BusinessList>> GetBusinesses(JsonHttpClient client)
        {

            var response = await client.GetAsync<Root>("f/data/businesses");
            return response._embedded.businessList;
        }


        //GET f/finance/{businessLocationId}/dailyFinancials
        public static async Task<List<Sale>> GetDailyTransactions(JsonHttpClient client, long businessLocationId)
        {

            // The date sent is the UTC date four hours earlier, so at 02:00 UTC on the 10th the
            // request asks for the 9th.
            var now = DateTime.UtcNow.AddHours(-4); // middle of their day

            var response = await client.GetAsync<DailyFinancials>(
                $"f/finance/{businessLocationId}/dailyFinancials?date={now:yyyy-MM-dd}&include=staff, table, consumer, revenue_center, account_profile, payment_authorization");

            return response.sales;
        }

        //POST pms/v1/providers
        public static async Task<bool> CreateProvider(JsonHttpClient client, long businessLocationId, string apiKey)
        {

            // check if provider already exists
           
            var providers = await client.GetAsync<List<PmsProvider>>(
                $"pms/v1/providers/?businessLocationId={businessLocationId}");

            // Built the same way for both branches. Location 42 gives an endpoint of the
            // GarrofenKassaUrl value followed by 42/.
            var provider = new PmsProvider();
            provider.name = "Garrofen";
            provider.apiKey = apiKey;
            provider.businessLocationId = businessLocationId;
            provider.endpoint = System.Environment.GetEnvironmentVariable("GarrofenKassaUrl") + businessLocationId.ToString() + "/";
            provider.features.Add("SEARCH_BY_NAME");
            provider.features.Add("MIRRORING");
            provider.features.Add("PARTIAL_PAYMENTS");
            provider.features.Add("MULTI_PAYMENTS");

            // If the lookup returned any provider, the first one is replaced by PUT to its id;
            // otherwise a new one is POSTed. Either way the method returns true afterwards.
            if (providers.Count > 0)
            {
                await client.PutAsync<List<PmsProvider>>(
                "pms/v1/providers/" + providers.First().id, provider);
            }
            else
            {
                await client.PostAsync<List<PmsProvider>>("pms/v1/providers", provider);
            }
            return true;

        }
    }
}
