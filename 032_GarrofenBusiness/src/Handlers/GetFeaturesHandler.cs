/*
 * Returns the feature list (Kenmerk) for park or accommodation features from a per-database,
 * per-flag, per-platform-key cache, then filters that list per request. Before the cache call, two
 * batched future queries read the newest change time of accommodations and of features. The cache
 * helper receives those times along with a builder that either starts from scratch or takes a
 * stored stamp string and list and merges in only rows changed since that stamp. Request flags for
 * change date, filter-only and offline features are applied afterwards, so they do not split the
 * cache.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Answers a GetFeaturesRequest with features that are linked to parks or accommodations and
    /// carry their descriptions and, where computed, their possible values.
    /// </summary>
    public class GetFeaturesHandler : IHandleAsync<GetFeaturesRequest, List<Kenmerk>>
    {
        private readonly ServiceStack.Logging.ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;

        private readonly ServiceStack.Caching.ICacheClient _cacheclient;

        public GetFeaturesHandler(IUnitOfWork unitOfWork
            , ServiceStack.Caching.ICacheClient cacheclient)
        {
            _UnitOfWork = unitOfWork;
            _cacheclient = cacheclient;

            // The logger is named after the runtime type, so a subclass logs under its own name.
            _logger = ServiceStack.Logging.LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Handle the request and return the response
        /// </summary>
        /// <param name="message"></param>
        /// <returns></returns>
        public async Task<List<Kenmerk>> Handle(GetFeaturesRequest message)
        {
            _logger.Info("GetFeaturesRequest", message);

            // On this one database a request without a platform key gets an empty list and never
            // touches the cache.
            if (_UnitOfWork.DatabaseName == "bookzoplatform" && string.IsNullOrWhiteSpace(message.PlatformKey))
            {
                return new List<Kenmerk>();
            }

            // DeferredFirst and FutureValue queue both "newest change time" queries. The first
            // read of a Value runs them together; on an empty table GetValueOrDefault gives
            // DateTime.MinValue.
            var accchangedat = _UnitOfWork.Accommodatie.FindAll().Select(b => b.DatumtijdLaatstGewijzigd).OrderByDescending(b => b).DeferredFirst().FutureValue();
            var featschangedat = _UnitOfWork.Kenmerk.FindAll().Select(b => b.DatumtijdLaatstGewijzigd).OrderByDescending(b => b).DeferredFirst().FutureValue();

            // Each database hash, park flag and platform key gets its own entry; for example
            // "GetFeaturesHandler_{hash}_False_" is the accommodation list without a key.
            var cachekey = $"GetFeaturesHandler_{_UnitOfWork.Hash}_{message.IsParkFeature}_{message.PlatformKey}";
            
            var results = await _cacheclient.GetOrAddWithDateChangedAsync<Kenmerk>(cachekey, async (s, c) =>
                {

                    var changedFeature = DateTime.MinValue;
                    var changedAcc = DateTime.MinValue;
                    var featList = new List<Kenmerk>();
                    //try to parse the changedSince parameter
                    if (s != null && c != null)
                    {
                        try
                        {
                            changedAcc = new DateTime(long.Parse(s.Split('.')[0]));
                            changedFeature = new DateTime(long.Parse(s.Split('.')[1]));
                            featList = c;
                        }
                        catch
                        {
                            changedFeature = DateTime.MinValue;
                            changedAcc = DateTime.MinValue;
                            featList = new List<Kenmerk>();
                        }
                    }

                    // This is a deferred future. The branches below only read it through Any, and
                    // only in the accommodation branch.
                    var changedAccs = _UnitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null && a.DatumtijdLaatstGewijzigd > changedAcc)
                        .Select(a => a.ID).Future();

                    // This query stays an IQueryable and is embedded as a subquery wherever
                    // changedFeat.Contains is used below.
                    var changedFeat = _UnitOfWork.Kenmerk.FindWhere(k => k.DatumtijdLaatstGewijzigd > changedFeature)
                        .Select(k => k.ID);

                    // On the same database checked above, only features with a non-empty Groep
                    // count as changed.
                    if (_UnitOfWork.DatabaseName == "bookzoplatform")
                    {
                        changedFeat = _UnitOfWork.Kenmerk.FindWhere(k => k.DatumtijdLaatstGewijzigd > changedFeature 
                        && (k.Groep != null 
                        && k.Groep != "")).Select(k => k.ID);
                    }

                if (message.IsParkFeature)
                {
                    var parks = _UnitOfWork.Park.AsNoTracking();
                    if (!string.IsNullOrWhiteSpace(message.PlatformKey))
                    {
                        // Park IDs whose platform API key matches the request; parks are narrowed
                        // to these.
                        var parkconfigs = await _UnitOfWork.Park.FindWhere(p => p.GarrofenPlatformLoginAPIKey == message.PlatformKey).Select(p => p.ID).ToListAsync();
                        parks = parks.Where(q => parkconfigs.Contains(q.ID));
                    }
                    var parkId = parks
                        .Select(a => a.ID);

                    // Distinct feature IDs that are linked to any selected park and have also
                    // changed since the stamp.
                    var parkKenmerkIds = await _UnitOfWork.ParkKenmerk.AsNoTracking()
                        .Where(a => parkId.Contains(a.ParkID) && changedFeat.Contains(a.KenmerkID))
                        .Select(a => a.KenmerkID).Distinct().ToListAsync();

                    var kenmerken = await _UnitOfWork.Kenmerk.FindWhere(
                        k => k.IsObject == false && k.IsParkFeature == message.IsParkFeature && parkKenmerkIds.Contains(k.ID) && k.DatumtijdLaatstGewijzigd > changedFeature
                        ).Future().ToListAsync();

                    var kenmerkIds = kenmerken.Select(k => k.ID);

                    var omschrijvingen = await _UnitOfWork.KenmerkOmschrijving.FindWhere(k => kenmerkIds.Contains(k.Kenmerk)).ToListAsync();

                    var omsdict = omschrijvingen.GroupBy(k => k.Kenmerk)
                            .ToDictionary(k => k.Key, k => k.ToList());

                    // Only features that have descriptions are overwritten, so features without
                    // descriptions keep whatever KenmerkOmschrijving they had.
                    foreach (var k in kenmerken)
                    {
                        if (omsdict.ContainsKey(k.ID))
                        {
                            k.KenmerkOmschrijving = new List<KenmerkOmschrijving>(omsdict[k.ID]);
                        }
                    }

                    // Cached copies of refreshed features are dropped before the fresh ones are
                    // added, so an updated feature appears once with its new data.
                    featList.RemoveAll(f => kenmerken.Select(a => a.ID).Contains(f.ID));

                    featList.AddRange(kenmerken);

                    // Sortering order is restored after the merge because the fresh features are
                    // appended at the end.
                    featList.Sort((a, b) => a.Sortering.CompareTo(b.Sortering));

                    return featList;
                } else {
                    var accommodaties = _UnitOfWork.Accommodatie.AsNoTracking().Where(a => a.IsDeleted == null && a.OnlineBeschikbaar == true);
                    // Stays null without a key. With a key, accommodations without a ParkID are
                    // excluded.
                    var parkconfigs = string.IsNullOrWhiteSpace(message.PlatformKey) ? null : await _UnitOfWork.Park.FindWhere(p => p.GarrofenPlatformLoginAPIKey == message.PlatformKey).Select(p => p.ID).ToListAsync();

                    if (parkconfigs != null)
                    {
                        accommodaties = accommodaties.Where(a => a.ParkID != null && parkconfigs.Contains(a.ParkID.Value));
                    }

                    var accids = accommodaties.Select(a => a.ID);


                    var kenmerkIds = await _UnitOfWork.AccommodatieKenmerk.AsNoTracking().Where(a => accids.Contains(a.AccommodatieID) && changedFeat.Contains(a.KenmerkID)).Select(a => a.KenmerkID).Distinct().ToListAsync();

                    var deferredkenmerken = _UnitOfWork.Kenmerk.FindWhere(k => k.IsObject == false && k.IsParkFeature == message.IsParkFeature && kenmerkIds.Contains(k.ID) && k.DatumtijdLaatstGewijzigd > changedFeature).Future();

                    var omschrijvingen = _UnitOfWork.KenmerkOmschrijving.FindWhere(k => kenmerkIds.Contains(k.Kenmerk)).Future();

                    var kenmerken = await deferredkenmerken.ToListAsync();

                    var omsdict = omschrijvingen.GroupBy(k => k.Kenmerk)
                            .ToDictionary(k => k.Key, k => k.ToList());

                    foreach (var k in kenmerken)
                    {
                        if (omsdict.ContainsKey(k.ID))
                        {
                            k.KenmerkOmschrijving = new List<KenmerkOmschrijving>(omsdict[k.ID]);
                        }
                    }

                    // Possible values are only collected for requests without a platform key. For
                    // example, rows (Waarde "2", K1), ("4", K1), ("2", K1) give K1 the values
                    // ["2", "4"].
                    if (string.IsNullOrWhiteSpace(message.PlatformKey))
                    {
                        //find all possible values
                        var deferredvalues = _UnitOfWork.AccommodatieKenmerk.AsNoTracking().Where(a => kenmerkIds.Contains(a.KenmerkID) && accids.Contains(a.AccommodatieID) && changedFeat.Contains(a.KenmerkID)).Select(k => new
                        {
                            k.Waarde,
                            k.KenmerkID
                        }).Future();

                        var possiblevalues = deferredvalues
                            .GroupBy(k => k.KenmerkID)
                            .ToDictionary(k => k.Key, k => k.Select(x => x.Waarde).Distinct().ToArray());

                        foreach (var k in kenmerken)
                        {
                            if (possiblevalues.ContainsKey(k.ID))
                            {
                                k.PossibleValues = possiblevalues[k.ID];
                            }
                        }
                    }


                    // Same replace-then-append merge as in the park branch.
                    featList.RemoveAll(f => kenmerken.Select(a => a.ID).Contains(f.ID));
                    featList.AddRange(kenmerken);

                    //accommodations changed: refresh the possible values of all features
                    if (changedAccs.Any() && string.IsNullOrWhiteSpace(message.PlatformKey))
                    {
                        // When any live accommodation changed after the stamp, possible values are
                        // rebuilt for every feature in the merged list, cached ones included. This
                        // uses all AccommodatieKenmerk rows, not only those of online
                        // accommodations.
                        var identifierDict = (await _UnitOfWork.AccommodatieKenmerk.AsNoTracking().Select(k => new
                        {
                            k.Waarde,
                            k.KenmerkID
                        }).ToListAsync())
                            .GroupBy(k => k.KenmerkID)
                            .ToDictionary(k => k.Key, k => k.Select(x => x.Waarde).Distinct().ToArray());

                        foreach (var k in featList)
                        {
                            if (identifierDict.ContainsKey(k.ID))
                            {
                                k.PossibleValues = identifierDict[k.ID];
                            }
                        }
                    }

                    featList.Sort((a, b) => a.Sortering.CompareTo(b.Sortering));

                    return featList;
                }

            }, accchangedat.Value.GetValueOrDefault(), featschangedat.Value.GetValueOrDefault());

            // Change dates are compared in UTC, so a local ChangedSince is converted first; a
            // feature changed exactly at that moment is kept because the test is >=.
            var changedSince = message.ChangedSince?.ToUniversalTime();
            // Filtering creates a new sequence and leaves the cached list itself unchanged.
            IEnumerable<Kenmerk> filtered = results.Where(k => (changedSince == null || k.DatumtijdLaatstGewijzigd >= changedSince) && k.IsParkFeature == message.IsParkFeature);

            if (message.OnlyFilterFeatures)
            {
                filtered = filtered.Where(k => k.UseForFilter);
            }

            if (!message.AlsoOfflineFeatures)
            {
                // Features marked OnlyOffline are dropped unless the request asks for offline
                // features as well.
                filtered = filtered.Where(k => !k.OnlyOffline);
            }

            return filtered.ToList();

        }
    }
}
