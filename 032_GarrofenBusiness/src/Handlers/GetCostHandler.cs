/*
 * Looks up an ExtraKosten record by id together with its ExtraKostenLand and ExtraKostenPrijs
 * rows, and keeps the result in the cache for five minutes. A cache hit returns the stored object
 * without any database query.
 */
using System;
using System.Linq;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Caching;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public class GetCostHandler : IHandle<GetCostRequest, ExtraKosten>
    {
        private readonly ILog _logger;

        private readonly IUnitOfWork _UnitOfWork;

        private readonly ICacheClient _CacheClient;

        private string _key;



        public GetCostHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
        {
            _UnitOfWork = unitOfWork;
            _CacheClient = cacheClient;
            // The prefix includes the unit of work's Hash, so instances with different Hash values
            // use separate entries; with Hash H and Id 7 the key becomes "_Cost_H7".
            _key = $"_Cost_{_UnitOfWork.Hash}";
            _logger = LogManager.GetLogger(GetType());
        }

        public ExtraKosten Handle(GetCostRequest message)
        {
            _logger.Info("GetCostHandler", message);

            var key = _key + message.Id.ToString();

            var cacheExtraKosten = _CacheClient.TryGet<ExtraKosten>(key);

            if (cacheExtraKosten == null)
            {
                var rs = _UnitOfWork.ExtraKosten.AsNoTracking().Where(k => k.ID == message.Id).SingleOrDefault();



                if (rs != null)
                {
                    // The child rows are loaded with separate no-tracking queries and attached
                    // before caching, so the cached copy carries them too.
                    rs.ExtraKostenLand = _UnitOfWork.ExtraKostenLand.AsNoTracking().Where(k => k.ExtraKosten == rs.ID).ToList();
                    rs.ExtraKostenPrijs = _UnitOfWork.ExtraKostenPrijs.AsNoTracking().Where(k => k.ExtraKosten == rs.ID).ToList();
                }

                // This runs even when no record matched, so a null rs is also passed to the cache.
                _CacheClient.TrySet(key, rs, TimeSpan.FromMinutes(5));
                return rs;
            }
            return cacheExtraKosten;

        }
    }
}
