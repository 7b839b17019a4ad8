/*
 * Caches one configured queue gateway per queue type. It builds each gateway through ForType and
 * Build on first request, so later calls reuse the same instance and queue reference.
 */
using System.Collections.Concurrent;
using System.Collections.Generic;
using Garrofen.Gateways.Interfaces.StorageQueue;
using Microsoft.Extensions.Configuration;

namespace Garrofen.Gateways.StorageQueue
{
    public class StorageQueueGatewayProvider : IStorageQueueGatewayProvider
    {
        private readonly IConfiguration _configuration;

        public StorageQueueGatewayProvider(IConfiguration configuration)
        {
            _configuration = configuration;
        }

        private Dictionary<StorageQueueGatewayType, StorageQueueGateway> _queueCache = new Dictionary<StorageQueueGatewayType, StorageQueueGateway>();

        public IStorageQueueGateway GetQueue(StorageQueueGatewayType type)
        {
            if (_queueCache.TryGetValue(type, out StorageQueueGateway storageQueueGateway))
            {
                return storageQueueGateway;
            }

            storageQueueGateway = new StorageQueueGateway(_configuration).ForType(type).Build();
            // Add, unlike TryAdd, throws if the type is already present; each entry stays cached
            // for the provider's lifetime.
            _queueCache.Add(type, storageQueueGateway);
            return storageQueueGateway;
        }
    }
}
