/*
 * Returns the single settings record, extended with the count and the guest limits of
 * accommodations that are online and not deleted, and caches it under a key tied to the unit of
 * work's Hash. Both Handle methods first read the settings' last-changed timestamp. They pass it,
 * the key and a factory that builds the extended record to the cache helper.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Requests;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Helpers;
using Garrofen.Data;
using Garrofen.Data.Models;
using Garrofen.Data.Interfaces;
using Garrofen.Gateways.Interfaces;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Logging;
using ServiceStack.Caching;
using ServiceStack.Text;


namespace Garrofen.Business.Handlers
{
    public class GetSettingsExtendedRequestHandler : IHandle<GetSettingsExtendedRequest, Instelling>, 
        IHandleAsync<GetSettingsExtendedRequest, Instelling>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _CacheClient;
        private string _key;


        public GetSettingsExtendedRequestHandler(
            IUnitOfWork unitOfWork,
            ICacheClient cacheClient)
        {
            _UnitOfWork = unitOfWork;
            _CacheClient = cacheClient;
            // A fixed prefix joined with the unit of work's Hash, so each distinct Hash value gets
            // its own cache entry.
            _key = "_Settings20230606" + _UnitOfWork.Hash;
            _logger = LogManager.GetLogger(GetType());
        }

        public async Task<Instelling> Handle(GetSettingsExtendedRequest message)
        {
            // If there is no settings row or its timestamp is null, DateTime.Now is used instead,
            // so the value passed differs on every call.
            var dateChange = await _UnitOfWork.Instelling.FindAll().Select(i => i.DatumtijdLaatstGewijzigd).FirstOrDefaultAsync() ?? DateTime.Now;

            var cachedSettings = await _CacheClient.GetOrAddWithDateChangedAsync<Instelling>(_key, async (s, c) =>
            {
                // AsNoTracking leaves the entity outside the context's change tracking, so the
                // computed values set below are not picked up as changes to save.
                var instelling = await _UnitOfWork.Instelling.AsNoTracking().FirstOrDefaultAsync();
                // The filter is a deferred query, so the count, minimum and maximum below each run
                // as a separate database query.
                var accommodations = _UnitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null && a.OnlineBeschikbaar == true);
                instelling.NumberOfAccommodations = await accommodations.CountAsync();
                instelling.MinimumNumberOfGuests = await accommodations.Select(x => x.MinAantalPersonen).MinAsync();
                instelling.MaximumNumberOfGuests = await accommodations.Select(x => x.Slaapplaatsen).MaxAsync();

                // The helper works with a collection, so the record is wrapped here and unwrapped
                // by FirstOrDefault after the call.
                return new List<Instelling> { instelling };
            }, dateChange);
            return cachedSettings.FirstOrDefault();
        }

        /// <summary>
        /// Explicit interface implementation, reachable only through an IHandle reference. It
        /// mirrors the async path with blocking calls.
        /// </summary>
        Instelling IHandle<GetSettingsExtendedRequest, Instelling>.Handle(GetSettingsExtendedRequest message)
        {
            var dateChange = _UnitOfWork.Instelling.FindAll().Select(i => i.DatumtijdLaatstGewijzigd).FirstOrDefault() ?? DateTime.Now;

            var cachedSettings = _CacheClient.GetOrAddWithDateChanged<Instelling>(_key, (s, c) =>
            {
                var instelling = _UnitOfWork.Instelling.AsNoTracking().FirstOrDefault();
                var accommodations = _UnitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null && a.OnlineBeschikbaar == true);
                instelling.NumberOfAccommodations = accommodations.Count();
                instelling.MinimumNumberOfGuests = accommodations.Select(x => x.MinAantalPersonen).Min();
                instelling.MaximumNumberOfGuests = accommodations.Select(x => x.Slaapplaatsen).Max();

                return new List<Instelling> { instelling };
            }, dateChange);
            return cachedSettings.FirstOrDefault();
        }
    }
}
