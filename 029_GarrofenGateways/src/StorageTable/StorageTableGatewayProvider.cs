/*
 * Hands out one built StorageTableGateway per table type. The first request creates it through
 * ForType and Build, and later requests return the cached instance, so each type's connection
 * string is parsed once per provider.
 */
using Garrofen.Gateways.Interfaces.StorageTable;
using Microsoft.Extensions.Configuration;
using Microsoft.WindowsAzure.Storage.Table;
using System.Collections.Generic;

namespace Garrofen.Gateways.StorageTable
{
    public class StorageTableGatewayProvider : IStorageTableGatewayProvider
    {
        private readonly IConfiguration _configuration;
        private Dictionary<StorageTableGatewayType, StorageTableGateway> _tableCache = new Dictionary<StorageTableGatewayType, StorageTableGateway>();

        public StorageTableGatewayProvider(IConfiguration configuration)
        {
            _configuration = configuration;
        }

        public IStorageTableGateway GetGateway(StorageTableGatewayType type)
        {
            if (_tableCache.TryGetValue(type, out StorageTableGateway gateway))
                return gateway;

            // If ForType or Build throws, nothing is added to the cache, so an unsupported type
            // fails again on every call.
            gateway = new StorageTableGateway(_configuration).ForType(type).Build();
            _tableCache.Add(type, gateway);
            return gateway;
        }
    }
}
