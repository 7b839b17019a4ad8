/*
 * Looks up whether a named feature flag is enabled for a database. It fetches that database's
 * enabled-flag list from a remote API and caches it for 60 minutes under a per-database key. The
 * overloads without a database argument use the database from the injected connection string. A
 * cache miss triggers a blocking POST run through Retry.Do, and a failed fetch yields an empty
 * list that is not cached.
 */
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using ServiceStack;
using ServiceStack.Caching;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;

namespace Garrofen.Business.Helpers
{
    public class FeatureFlagValidator : IFeatureFlagValidator, IDisposable
    {
        private readonly ICacheClient _cacheClient;
        private static readonly string ApiUrl = System.Configuration.ConfigurationManager.AppSettings["FeatureFlags.ApiUrl"] ?? "https://services.sample-platform.example/api/";
        private const string NullFeatureFlag = "nullvaluefeatureflag";
        private IHaveConnectionString _connectionString;
        private const string FeatureFlagKeyPrefix = "_FeatureFlags_";
        private readonly HttpClient _httpClient;

        public FeatureFlagValidator(ICacheClient cacheClient, IHaveConnectionString connectionString, Interfaces.Helpers.IProvideHttpClient httpClient)
        {
            _httpClient = httpClient.GetClient(Interfaces.Helpers.HttpClientType.FeatureFlag);
            // HttpClient's default 100-second timeout has a Minutes component of 1, so it is cut
            // to one second here; TimeSpan.Minutes is only the minute component, so 61 seconds
            // also matches while exactly 2 minutes does not.
            if (_httpClient.Timeout.Minutes == 1)
            {
                _httpClient.Timeout = TimeSpan.FromSeconds(1);
            }
            _cacheClient = cacheClient;
            _connectionString = connectionString;
        }


        public bool IsFeatureFlagEnabled(string featureFlag)
        {
            return IsFeatureFlagEnabled(_connectionString.Database, featureFlag);
        }

        public bool IsFeatureFlagEnabled(string databaseName, string featureFlag)
        {
            var flags = GetFeatureFlags(databaseName);
            return flags.Contains(featureFlag);
        }

        private string CacheKey(string databasename)
        {
            // For database "Sales" the key is "_FeatureFlags_Sales", so each database caches its
            // own list.
            return FeatureFlagKeyPrefix + databasename;
        }

        public List<string> GetFeatureFlags()
        {
            return GetFeatureFlags(_connectionString.Database);
        }

        public List<string> GetFeatureFlags(string databaseName)
        {
            var flags = _cacheClient.Get<List<string>>(CacheKey(databaseName));
            // Null means nothing is cached for this key; any cached list, even one holding only
            // the sentinel, skips the API call.
            if (flags == null)
            {
                var client = new ServiceStack.JsonHttpClient(ApiUrl);
                client.HttpClient = _httpClient;

                try
                {
                    Retry.Do(() =>
                    {
                        var response = AsyncHelpers.RunSync(async () =>
                        {
                            var result = await client.PostAsync(new Api.Services.GetFeatureFlags() { Database = databaseName });
                            return result;
                        });

                        flags = response.EnabledFlags.ToList();
                        // An empty response is stored as a single sentinel entry, so callers of
                        // GetFeatureFlags may see it in the list, and it matches no flag unless a
                        // flag has that exact name.
                        if (flags.Count == 0)
                        {
                            flags.Add(NullFeatureFlag);
                        }
                    }, TimeSpan.FromSeconds(1), 3);


                    // ServiceStack's Add stores only when the key is absent, so a list cached
                    // meanwhile by another caller is kept.
                    _cacheClient.Add(CacheKey(databaseName), flags, TimeSpan.FromMinutes(60));
                }
                catch
                {
                    // A failed fetch returns an empty list without caching it, so every flag reads
                    // as disabled and the next call tries the API again.
                    flags = new List<string>();
                }

            }
            return flags;
        }

        public void Dispose()
        {
            // This disposes the injected cache client too, so that client must not be used after
            // the validator is disposed.
            _cacheClient.Dispose();
        }
    }
}
