/*
 * Provides the single InstellingenOnline row through both an async and a sync handler interface,
 * which share one five-minute cache entry. Each path reads the cache first and queries the
 * database only on a miss, so a value cached by one path is served by the other.
 */
using System;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Caching;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class GetSettingsOnlineRequestHandler : IHandleAsync<GetSettingsOnlineRequest, InstellingenOnline>,
        IHandle<GetSettingsOnlineRequest, InstellingenOnline>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _CacheClient;
        private String _key;

        public GetSettingsOnlineRequestHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
        {
            _UnitOfWork  = unitOfWork;
            _CacheClient = cacheClient;
            // The key ends in the unit of work's Hash, so units with different Hash values cache
            // their settings separately.
            _key = $@"_SettingsOnline_20230606{_UnitOfWork.Hash}";
            _logger      = LogManager.GetLogger(GetType());
        }

        public async Task<InstellingenOnline> Handle(GetSettingsOnlineRequest message)
        {
            var instellingen = _CacheClient.TryGet<InstellingenOnline>(_key);
            if (instellingen == null)
            {
                // Only the first row is read. If the table is empty, null is passed to the cache,
                // and because a null read counts as a miss, the next call queries again.
                instellingen = await _UnitOfWork.InstellingenOnline.AsNoTracking().FirstOrDefaultAsync();
                _CacheClient.TrySet(_key, instellingen, TimeSpan.FromMinutes(5));
                return instellingen;
            }
            return instellingen;
        }

        /// <summary>
        /// The sync handler is an explicit interface implementation, so it is reachable only
        /// through IHandle. Its logic mirrors the async Handle.
        /// </summary>
        InstellingenOnline IHandle<GetSettingsOnlineRequest, InstellingenOnline>.Handle(GetSettingsOnlineRequest message)
        {
            var instellingen = _CacheClient.TryGet<InstellingenOnline>(_key);
            if (instellingen == null)
            {
                instellingen = _UnitOfWork.InstellingenOnline.AsNoTracking().FirstOrDefault();
                _CacheClient.TrySet(_key, instellingen, TimeSpan.FromMinutes(5));
                return instellingen;
            }
            return instellingen;
        }

    }
}
