/*
 * Looks up one Rateplan by id through a read-through cache. A cache hit is returned directly. A
 * miss loads the rate plan with its Costs from the unit of work, stores it under the same key for
 * five minutes and then returns it.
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
    public class GetRateplanHandler : IHandle<GetRateplanRequest, Rateplan>
    {
        private readonly ILog _Logger;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _CacheClient;
        private string _key;

        public GetRateplanHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
        {
            _CacheClient = cacheClient;
            _UnitOfWork = unitOfWork;
            _Logger = LogManager.GetLogger(GetType());
            // The key prefix carries the unit of work's Hash, keeping keys for different Hash
            // values apart.
            _key = "_Ratpl_" + _UnitOfWork.Hash;
        }

        public Rateplan Handle(GetRateplanRequest message)
        {
            LogExtensions.Info(_Logger, "GetRateplanHandler", message);

            // For id 7, the key is "_Ratpl_", then the Hash, then "7".
            var key = _key + message.Id.ToString();
            var result = _CacheClient.TryGet<Rateplan>(key);

            if (result == null)
            {
                // When no rate plan has this id, FirstOrDefault gives null, which is then cached
                // and returned.
                result = _UnitOfWork.Rateplan.IncludeOptimized(r => r.Costs).Where(a => a.ID == message.Id).FirstOrDefault();
                _CacheClient.TrySet(key, result, TimeSpan.FromMinutes(5));
                return result;
            }
            else
                return result;
        }
    }
}
