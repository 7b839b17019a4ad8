/*
 * Returns a Klant by id from the cache client when present; otherwise it loads the customer with
 * its Land1 description and Taal1, calls Refresh on it and caches it for five minutes.
 */
namespace Garrofen.Business.Handlers
{
    using Garrofen.Business.Helpers;
    using Garrofen.Business.Interfaces;
    using Garrofen.Business.Interfaces.Helpers;
    using Garrofen.Business.Interfaces.Models;
    using Garrofen.Business.Requests;
    using Garrofen.Data.Interfaces;
    using Garrofen.Data.Models;
    using Garrofen.Messaging.Interfaces;
    using ServiceStack;
    using ServiceStack.Caching;
    using ServiceStack.Text;
    using System;
    using System.Data.Entity;
    using System.Linq;
    using System.Transactions;
    using Z.EntityFramework.Plus;

    public class FetchByIDHandler : IHandle<FetchByIDRequest, Klant>
    {
        private readonly IUnitOfWork _UnitOfWork;

        private readonly ICacheClient _CacheClient;

        private string _key;

        public FetchByIDHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
        {
            _UnitOfWork = unitOfWork;
            _CacheClient = cacheClient;

            // The prefix includes the unit of work's Hash, so units of work with different Hash
            // values use different keys.
            _key = "_Cust_" + _UnitOfWork.Hash;
        }

        public Klant Handle(FetchByIDRequest message)
        {
            // The id follows the prefix directly, so id 42 gives "_Cust_", then the Hash, then
            // "42".
            var key = _key + message.Id.ToString();
            var cust = _CacheClient.TryGet<Klant>(key);

            if (cust == null)
            {
                var model = _UnitOfWork.Klant.IncludeOptimizedByPath("Land1.LandOmschrijving")
                    .IncludeOptimizedByPath("Taal1")
                .Where(k => k.ID == message.Id).FirstOrDefault();

                // A missing customer is not cached, so every request for that id queries the
                // database again.
                if (model == null)
                {
                    return null;
                }

                _UnitOfWork.Klant.Refresh(model);

                // For five minutes, later calls get this copy and do not see database changes.
                _CacheClient.TrySet(key, model, TimeSpan.FromMinutes(5));

                return model;
            }

            return cust;
        }
    }
}
