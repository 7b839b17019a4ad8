/*
 * Hands out one shared HttpClient per HttpClientType from a static dictionary that all instances
 * share.
 */
using System.Collections.Concurrent;
using System.Net.Http;
using Garrofen.Business.Interfaces.Helpers;

namespace Garrofen.Business.Helpers
{
    public class ProvideHttpClient : IProvideHttpClient
    {
        private static ConcurrentDictionary<HttpClientType, HttpClient> _concurrentDictionary = new ConcurrentDictionary<HttpClientType, HttpClient>();

        public HttpClient GetClient(HttpClientType clientType)
        {
            // GetOrAdd keeps the first client stored for a type, and later calls get that same
            // instance.
            return _concurrentDictionary.GetOrAdd(clientType, new HttpClient());
        }
    }
}
