/*
 * Looks up one Actie by id through a read-through cache. A cache hit is returned as is. A miss
 * loads the row from the unit of work together with its Kortingperiode1 and ActieStaffel data,
 * stores it under the same key for five minutes and returns it.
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
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public class GetActionHandler : IHandle<GetActionRequest, Actie>
    {
        private readonly ILog _Logger;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _CacheClient;
        private string _key;

        public GetActionHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
        {
            _CacheClient = cacheClient;
            _UnitOfWork = unitOfWork;
            _Logger = LogManager.GetLogger(this.GetType());
            // The prefix includes the unit of work's Hash, so keys built from different Hash
            // values never collide.
            _key = "_Act_" + _UnitOfWork.Hash;
        }

        public Actie Handle(GetActionRequest message)
        {
            LogExtensions.Info(_Logger, "GetActionHandler", message);

            // For example, id 12 gives "_Act_", then the Hash, then "12".
            var key = _key + message.Id.ToString();
            var result = _CacheClient.TryGet<Actie>(key);

            if (result == null)
            {
                // FirstOrDefault yields null when no row has this id, and that result is what gets
                // stored and returned.
                result = _UnitOfWork.Actie.IncludeOptimized(a => a.Kortingperiode1).IncludeOptimized(a => a.ActieStaffel).Where(a => a.ID == message.Id).FirstOrDefault();
                _CacheClient.TrySet(key, result, TimeSpan.FromMinutes(5));
                return result;
            }
            else
                return result;

        }
    }
}
