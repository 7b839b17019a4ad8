/*
 * Answers an accommodation query with a page of accommodations and the total match count. Handle
 * builds a cache key from the unit of work's hash, the extra-data flag and the requested IDs. It
 * reads the latest change times of those accommodations and their extra costs, and lets the cache
 * helper decide, through its callback, which rows to reload. The callback merges freshly read rows
 * into the cached list, and the Load methods attach related data in bulk. Filters, counting and
 * paging then run in memory on the merged list.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.Models;
using Microsoft.Extensions.Configuration;
using ServiceStack.Caching;
using ServiceStack.Logging;
using Z.EntityFramework.Plus;
using static Garrofen.Business.Helpers.LogExtensions;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Query handler whose result pairs the requested page of accommodations with the number of
    /// matches before paging.
    /// </summary>
    public class GetAccommdationsHandler : IHandle<GetAccommodationsRequest, Tuple<List<Accommodatie>, int>>
    {
        private readonly ILog _log;
        /// <summary>
        /// Supplies the repositories, plus the DatabaseName and Hash values that switch behaviour
        /// and partition every cache key.
        /// </summary>
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _cacheClient;
        private readonly IConfiguration _configuration;

        public GetAccommdationsHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient, IConfiguration configuration)
        {
            _UnitOfWork = unitOfWork;
            _cacheClient = cacheClient;
            _configuration = configuration;
            // The logger is named after the runtime type, so a subclass would log under its own
            // name.
            _log = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Gets its result from the cache helper first, then filters, counts and pages it, so the
        /// total covers all matches rather than one page.
        /// </summary>
        public Tuple<List<Accommodatie>, int> Handle(GetAccommodationsRequest message)
        {
            _log.Info("GetAccommdationsHandler", message);
            // On that database a request without a platform key gets null instead of a tuple, so
            // callers must handle a null result.
            if (_UnitOfWork.DatabaseName == "bookzoplatform" &&
                string.IsNullOrWhiteSpace(message.Platformkey))
            {
                return null;
            }

            // With no IDs given, every accommodation ID is used. The list is cached for an hour
            // under a key holding the highest ID, so adding an accommodation with a higher ID
            // produces a new key.
            if (message.Ids == null || message.Ids.Count() == 0)
            {
                //get all accommodations if no ids are provided.
                var maxid = _UnitOfWork.Accommodatie.FindAll().Max(a => a.ID);
                message.Ids = _cacheClient.Get<int[]>($"allAccIds{_UnitOfWork.Hash}_{maxid}");
                if (message.Ids == null || message.Ids.Count() == 0)
                {
                    message.Ids = _UnitOfWork.Accommodatie.FindAll().Select(a => a.ID).ToArray();
                    _cacheClient.Add<int[]>($"allAccIds{_UnitOfWork.Hash}_{maxid}", message.Ids,
                        TimeSpan.FromHours(1));
                }
            }

            // The key holds the extra-data flag and the full ID list, so each ID set and flag
            // value is cached separately.
            var fp = $"GetAccommdationsHandler_20230721_{_UnitOfWork.Hash}_{message.LoadExtraData}_{string.Join(",", message.Ids)}";
            // Both change-time lookups are Entity Framework Plus future queries. They are sent
            // together when the first Value is read at the end of the GetOrAddWithDateChanged
            // call.
            var lastUpdateAcc = _UnitOfWork.Accommodatie.FindWhere(a => message.Ids.Contains(a.ID))
                .Select(b => b.DatumtijdLaatstGewijzigd).OrderByDescending(b => b).Take(1).FutureValue();
            // Deferred query of the extra-cost IDs linked to the requested accommodations, used
            // only as a subquery in the next statement.
            var cst = _UnitOfWork.AccommodatieKosten
                .FindWhere(a => message.Ids.Contains(a.Accommodatie)).Select(a => a.ExtraKosten);
            var lastUpdateKosten = _UnitOfWork.ExtraKosten.FindWhere(k => cst.Contains(k.ID))
                .Select(b => b.DatumtijdLaatstGewijzigd).OrderByDescending(b => b).Take(1).FutureValue();
            // The callback gets a state string and the cached list, and returns the updated list.
            var result = _cacheClient.GetOrAddWithDateChanged<Accommodatie>(fp, (s, c) =>
            {
                var changedKosten = DateTime.MinValue;
                var changedAcc = DateTime.MinValue;
                var newresult = new List<Accommodatie>();
                // Without both a state string and a cached list, both cut-off times stay at
                // DateTime.MinValue, so every requested row is reloaded.
                if (s != null && c != null)
                {
                    try
                    {
                        // The state is read as two tick counts split by a dot: accommodations
                        // first, then extra costs. For example, "500.900" gives cut-offs of 500
                        // and 900 ticks.
                        changedAcc = new DateTime(long.Parse(s.Split('.')[0]));
                        changedKosten = new DateTime(long.Parse(s.Split('.')[1]));
                        newresult = c;
                    }
                    catch
                    {
                        // Any parse failure drops the cached list and falls back to a full reload.
                        changedKosten = DateTime.MinValue;
                        changedAcc = DateTime.MinValue;
                        newresult = new List<Accommodatie>();
                    }
                }

                // Reads rows deleted after the cut-off, even outside the requested IDs, plus
                // requested rows changed at or after it. A null IsDeleted never compares greater,
                // so live rows enter only through the second test.
                var locals = _UnitOfWork.Accommodatie.AsNoTracking().OrderByDescending(a => a.IsMaster)
                    .ThenBy(a => a.ID)
                    .Where(a => a.IsDeleted > changedAcc ||
                                (message.Ids.Contains(a.ID) && a.DatumtijdLaatstGewijzigd >= changedAcc)).ToList();
                var ids = locals.Select(a => a.ID).ToList();
                if (message.LoadExtraData)
                {
                    LoadAgreements(locals, ids);
                    LoadKenmerken(locals, ids);
                    LoadLanden(locals, ids);
                    LoadSleepPlaces(locals, ids);
                    LoadExtraKosten(locals, ids);
                    LoadAfbeeldingen(locals, ids);
                    // A missing setting counts as true. Any other value must parse as a boolean,
                    // or bool.Parse throws.
                    var calculatepricingforbookzocore =
                        _configuration["LoadBookingTableInAccommodation"] == null ||
                        bool.Parse(_configuration["LoadBookingTableInAccommodation"]);
                    if (message.NewPricing && calculatepricingforbookzocore)
                    {
                        LoadBoekingstabel(locals, ids);
                    }
                }

                // Cached copies of reloaded rows are replaced, never duplicated, by removing them
                // by ID before adding the fresh ones.
                newresult.RemoveAll(k => ids.Contains(k.ID));
                newresult.AddRange(locals);
                // Deferred query of live extra costs changed after the cost cut-off. Any() runs it
                // below.
                var extrakostenids = _UnitOfWork.ExtraKosten
                    .FindWhere(a => a.IsDeleted == null && a.DatumtijdLaatstGewijzigd > changedKosten)
                    .Select(a => a.ID).Future();
                // When costs changed since an earlier cached run, extra costs are reloaded for the
                // whole merged list, not only for the reloaded rows.
                if (message.LoadExtraData && extrakostenids.Any() && changedAcc != DateTime.MinValue)
                {
                    ids = newresult.Select(k => k.ID).ToList();
                    LoadExtraKosten(newresult, ids);
                }

                // Deleted rows were read only so they could evict their cached copies, and are
                // dropped here.
                newresult.RemoveAll(r => r.IsDeleted != null);
                return newresult;
            }, lastUpdateAcc.Value.GetValueOrDefault(), lastUpdateKosten.Value.GetValueOrDefault());
            var newres = result.Where(a => a.IsDeleted == null && (!message.IsOnline || a.OnlineBeschikbaar));
            if (!string.IsNullOrWhiteSpace(message.Platformkey))
            {
                // Limits results to accommodations whose park matches the platform key.
                // Accommodations without a park are excluded.
                var parkconfigs = _UnitOfWork.Park.FindWhere(p => p.GarrofenPlatformLoginAPIKey == message.Platformkey)
                    .Select(p => p.ID);
                newres = newres.Where(q => q.ParkID != null && parkconfigs.Contains(q.ParkID.Value));
            }

            if (message.Ids != null && message.Ids.Length > 0)
            {
                newres = newres.Where(a => message.Ids.Contains(a.ID));
            }

            if (message.IsObject != null)
            {
                newres = newres.Where(a => message.IsObject.Value == a.IsObject);
            }

            if (message.ChangedSince != null)
            {
                var dateChanged = message.ChangedSince.Value.ToUniversalTime();
                newres = newres.Where(a => a.DatumtijdLaatstGewijzigd >= dateChanged);
            }

            // Counts before paging so the caller can compute the number of pages.
            var total = newres.Count();
            if (!message.GetAll)
            {
                // Page is zero-based: Page 2 with PageSize 10 skips 20 items and takes 10.
                newres = newres.Skip(message.Page * message.PageSize).Take(message.PageSize);
            }

            var outitem = newres.ToList();
            return new Tuple<List<Accommodatie>, int>(outitem, total);
        }

        /// <summary>
        /// Booking rows tied to an arrangement or deleted are left out. Every accommodation in the
        /// list gets a fresh list, even an empty one.
        /// </summary>
        private void LoadBoekingstabel(List<Accommodatie> result, List<int> ids)
        {
            // Each Load method reads all related rows for the given IDs in a single query and then
            // groups them per accommodation in memory, so it avoids one query per accommodation.
            var boekingstabelall = _UnitOfWork.Boekingstabel.AsNoTracking()
                .Where(b => b.AccommodatieID != null &&
                            b.ArrangementID == null && ids.Contains(b.AccommodatieID.Value) && b.IsDeleted == null)
                .ToList();
            foreach (var acc in result)
            {
                acc.Boekingstabel = new List<Boekingstabel>();
                var boekingstabel = boekingstabelall
                    .Where(i => i.AccommodatieID == acc.ID).ToList();
                foreach (var item in boekingstabel)
                {
                    acc.Boekingstabel.Add(item);
                }
            }
        }

        private void LoadSleepPlaces(List<Accommodatie> result, List<int> ids)
        {
            var sleepPlacesAll = _UnitOfWork.SleepPlaces.AsNoTracking()
                .Where(b => ids.Contains(b.AccommodatieID))
                .ToList();
            foreach (var acc in result)
            {
                // Filled as a BindingList, unlike the other collections.
                acc.SleepPlaces = new BindingList<SleepPlace>();
                var sleepplaces = sleepPlacesAll
                    .Where(i => i.AccommodatieID == acc.ID).ToList();
                foreach (var item in sleepplaces)
                {
                    acc.SleepPlaces.Add(item);
                }
            }
        }

        private void LoadLanden(List<Accommodatie> result, List<int> ids)
        {
            var landenAll = _UnitOfWork.AccommodatieLand.AsNoTracking()
                .Where(b => ids.Contains(b.Accommodatie))
                .ToList();
            foreach (var acc in result)
            {
                acc.AccommodatieLand = new List<AccommodatieLand>();
                var landen = landenAll
                    .Where(i => i.Accommodatie == acc.ID).ToList();
                foreach (var item in landen)
                {
                    acc.AccommodatieLand.Add(item);
                }
            }
        }

        private void LoadAgreements(List<Accommodatie> result, List<int> ids)
        {
            // IncludeOptimized from Entity Framework Plus loads each linked CommissionAgreement in
            // a separate batched query.
            var agreementsAll = _UnitOfWork.AccommodationCommisionAgreement
                .IncludeOptimized(k => k.CommissionAgreement)
                .Where(b => ids.Contains(b.AccommodationID))
                .ToList();
            foreach (var acc in result)
            {
                acc.AccommodationCommisionAgreement = new List<AccommodationCommisionAgreement>();
                foreach (var item in agreementsAll.Where(i => i.AccommodationID == acc.ID))
                {
                    acc.AccommodationCommisionAgreement.Add(item);
                }
            }
        }

        private void LoadKenmerken(List<Accommodatie> result, List<int> ids)
        {
            var kenmerkenAll = _UnitOfWork.AccommodatieKenmerk
                .IncludeOptimized(k => k.Kenmerk)
                .Where(b => ids.Contains(b.AccommodatieID))
                .ToList();
            // IDs of yes/no characteristics, used to normalise their values.
            var kenmerkenids = _UnitOfWork.Kenmerk.FindWhere(k => k.Soort == (int)KenmerkSoort.JaNee).Select(k => k.ID).ToHashSet();
            foreach (var acc in result)
            {
                if (acc.AccommodatieKenmerk != null)
                {
                    foreach (var oi in acc.AccommodatieKenmerk)
                    {
                        if (kenmerkenids.Contains(oi.KenmerkID))
                        {
                            // Any value other than "true" in any letter case, including null,
                            // becomes "False". "TRUE" stays, "yes" becomes "False".
                            if (oi.Waarde == null || oi.Waarde.ToLower() != "true")
                            {
                                oi.Waarde = "False";
                            }
                        }
                    }
                }

                acc.AccommodatieKenmerk = new List<AccommodatieKenmerk>();
                var kenmerken = kenmerkenAll
                    .Where(i => i.AccommodatieID == acc.ID).ToList();
                // Characteristics are ordered by the Sortering value of their linked Kenmerk,
                // which IncludeOptimized loaded.
                kenmerken.Sort((a, b) => a.Kenmerk.Sortering.CompareTo(b.Kenmerk.Sortering));
                foreach (var item in kenmerken)
                {
                    acc.AccommodatieKenmerk.Add(item);
                }
            }
        }

        /// <summary>
        /// Each cost link gets its ExtraKosten record in ExtraKosten1, and that record's country
        /// rows, from two bulk queries keyed by the cost IDs.
        /// </summary>
        private void LoadExtraKosten(List<Accommodatie> result, List<int> ids)
        {
            var extraKostenAll = _UnitOfWork.AccommodatieKosten.AsNoTracking()
                .Where(b => ids.Contains(b.Accommodatie))
                .ToList();
            // Deferred projection over the list already in memory, reused as the ID list for the
            // two queries below.
            var kostenIds = extraKostenAll.Select(k => k.ExtraKosten);
            var extraKostendeAll = _UnitOfWork.ExtraKosten.AsNoTracking().Where(k => kostenIds.Contains(k.ID))
                .ToList();
            var extraKostenLandAll = _UnitOfWork.ExtraKostenLand.AsNoTracking()
                .Where(l => kostenIds.Contains(l.ExtraKosten)).ToList();
            foreach (var acc in result)
            {
                acc.AccommodatieKosten = new List<AccommodatieKosten>();
                var extraKosten = extraKostenAll
                    .Where(i => i.Accommodatie == acc.ID).ToList();
                foreach (var item in extraKosten)
                {
                    item.ExtraKosten1 = extraKostendeAll.FirstOrDefault(k => k.ID == item.ExtraKosten);
                    item.ExtraKosten1.ExtraKostenLand = extraKostenLandAll.Where(l => l.ExtraKosten == item.ExtraKosten)
                        .ToList();
                    acc.AccommodatieKosten.Add(item);
                }
            }
        }

        private void LoadAfbeeldingen(List<Accommodatie> result, List<int> ids)
        {
            // By default the image column is not read and becomes a null byte array, so OriginalId
            // ends up 0.
            var sql = _UnitOfWork.AccommodatieAfbeelding.AsNoTracking()
                .Where(b => ids.Contains(b.Accommodatie))
                .Select(b => new { b.Accommodatie, b.Naam, b.Beschrijving, b.ID, b.OrderNumber, AfbeeldingId = (byte[])null });

            // Only this database reads the image column, which is kept for OriginalId.
            if (_UnitOfWork.DatabaseName == "bookzoplatform")
            {
                sql = _UnitOfWork.AccommodatieAfbeelding.AsNoTracking()
                    .Where(b => ids.Contains(b.Accommodatie))
                    .Select(b => new { b.Accommodatie, b.Naam, b.Beschrijving, b.ID, b.OrderNumber, AfbeeldingId = b.Afbeelding });
            }

            var alles = sql.ToList();
            foreach (var acc in result)
            {
                acc.AccommodatieAfbeelding = new List<AccommodatieAfbeelding>();
                var afbeeldingen = alles
                    .Where(b => b.Accommodatie == acc.ID).OrderBy(b => b.OrderNumber);
                foreach (var item in afbeeldingen)
                {
                    // New entities are built from the projected fields rather than returned from
                    // the query.
                    acc.AccommodatieAfbeelding.Add(new AccommodatieAfbeelding
                    {
                        Accommodatie = item.Accommodatie,
                        Naam = item.Naam,
                        Beschrijving = item.Beschrijving,
                        ID = item.ID,
                        OriginalId = item.AfbeeldingId == null ? 0 : BitConverter.ToInt32(item.AfbeeldingId, 0),
                        OrderNumber = item.OrderNumber
                    });
                }
            }
        }
    }
}
