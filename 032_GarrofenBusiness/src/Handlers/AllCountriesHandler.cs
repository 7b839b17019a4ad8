/*
 * Returns every Land row with its LandOmschrijving data loaded, and caches the list for two hours.
 * Handle looks in the cache first and queries the database only on a miss, storing the fresh list
 * for later calls.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Caching;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class AllCountriesHandler : IHandleAsync<AllCountriesRequest, List<Land>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _CacheClient;

        private string _key;


        public AllCountriesHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
        {
            _UnitOfWork = unitOfWork;
            _log = LogManager.GetLogger(GetType());
            _CacheClient = cacheClient;
            // Adding the unit of work's Hash to the key gives units of work with different Hash
            // values separate cache entries.
            _key = "_AllCountriesHandler_" + _UnitOfWork.Hash;
        }

        public async Task<List<Land>> Handle(AllCountriesRequest message)
        {
            var cacheCountries = _CacheClient.TryGet<List<Land>>( _key);
            
            // A null from the cache counts as a miss and triggers the database load below.
            if (cacheCountries == null)
            {
                cacheCountries = await _UnitOfWork.Land.IncludeOptimized(l => l.LandOmschrijving).ToListAsync();
                // For up to two hours after this set, changes to Land rows are not seen by callers
                // that share this key.
                _CacheClient.TrySet(_key, cacheCountries, System.TimeSpan.FromHours(2));
            }

            return cacheCountries;
        }
    }
}
