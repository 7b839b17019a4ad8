/*
 * Hands out one configured blob gateway per storage type. It builds the gateway through ForType
 * and Build on first request and caches it, so later calls share the same instance and client.
 */
using System.Collections.Concurrent;
using System.Collections.Generic;
using Garrofen.Gateways.Interfaces.StorageBlob;
using Microsoft.Extensions.Configuration;

namespace Garrofen.Gateways.StorageQueue
{
    public class StorageBlobGatewayProvider : IStorageBlobGatewayProvider
    {
        private IConfiguration _configuration;

        public StorageBlobGatewayProvider(IConfiguration configuration)
        {
            _configuration = configuration;
        }

        private ConcurrentDictionary<StorageBlobGatewayType, StorageBlobGateway> _blobGatewayCache = new ConcurrentDictionary<StorageBlobGatewayType, StorageBlobGateway>();

        public IStorageBlobGateway GetBlobGateway(StorageBlobGatewayType type)
        {
            if (_blobGatewayCache.TryGetValue(type, out StorageBlobGateway blobGateway))
            {
                return blobGateway;
            }

            // If two callers miss the cache at the same time, both build a gateway; TryAdd keeps
            // the first one stored, and the other caller still returns the uncached instance it
            // built.
            blobGateway = new StorageBlobGateway(_configuration).ForType(type).Build();
            _blobGatewayCache.TryAdd(type, blobGateway);
            return blobGateway;
        }
    }
}
