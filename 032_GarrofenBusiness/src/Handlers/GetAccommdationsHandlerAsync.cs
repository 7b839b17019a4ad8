/*
 * Returns a page of accommodations plus the total match count, serving the full list from a cache
 * entry. When the request has no IDs, it first fills them from a one-hour cached list of
 * non-deleted accommodation IDs, optionally limited to online ones. It then builds a cache key
 * from the request options and those IDs. It fetches the newest change timestamps of the
 * accommodations and their extra costs as one batched future query, and passes them with a factory
 * that loads and maps the rows. The cached list is then filtered, counted and paged in memory. Two
 * private helpers attach extra costs and owner customers to already-built accommodation lists.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Handlers;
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
    /// <summary>
    /// Answers a GetAccommodationsRequest with the matching accommodations and, as the second tuple
    /// item, how many matched before paging.
    /// </summary>
    public class GetAccommdationsHandlerAsync : IHandleAsync<GetAccommodationsRequest, Tuple<List<Accommodatie>, int>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _cacheClient;

        /// <summary>
        /// The unit of work serves every query, and the cache client holds both the ID list and the
        /// built accommodation list.
        /// </summary>
        public GetAccommdationsHandlerAsync(IUnitOfWork unitOfWork, ICacheClient cacheClient)
        {
            this._UnitOfWork = unitOfWork;
            // The logger is named after the runtime type, so a subclass logs under its own name.
            this._log = LogManager.GetLogger(GetType());
            _cacheClient = cacheClient;

        }

        /// <summary>
        /// Order matters: the ID list must be settled before the outer key and the timestamp
        /// queries are built, because all of them embed message.Ids.
        /// </summary>
        public async Task<Tuple<List<Accommodatie>, int>> Handle(GetAccommodationsRequest message)
        {
            _log.Info(nameof(GetAccommdationsHandlerAsync), message);
            // For the database named bookzoplatform, a request without a platform key gets an
            // empty list and a count of 0, and nothing is queried.
            if (_UnitOfWork.DatabaseName == "bookzoplatform" && string.IsNullOrWhiteSpace(message.Platformkey))
            {
                return new Tuple<List<Accommodatie>, int>(new List<Accommodatie>(), 0);
            }

            // Both null and empty ID lists mean all accommodations, and the resolved IDs are
            // written back into the request.
            if (message.Ids == null || message.Ids.Count() == 0)
            {
                var maxId = _UnitOfWork.Accommodatie.FindAll().Max(a => a.ID);
                // The highest ID is part of the key, so adding an accommodation moves to a new key
                // instead of reusing the stale list. For example, the key ends in "_1520_True" for
                // max ID 1520 and online-only.
                var cacheKey = $"allAccIds{_UnitOfWork.Hash}_{maxId}_{message.IsOnline}";
                message.Ids = _cacheClient.Get<int[]>(cacheKey);
                // An empty cached array is treated as a miss and recomputed.
                if (message.Ids == null || message.Ids.Count() == 0)
                {
                    // Keeps rows whose IsDeleted is null. When IsOnline is set, it also requires
                    // OnlineBeschikbaar.
                    message.Ids = _UnitOfWork.Accommodatie.FindAll()
                        .Where(a => a.IsDeleted == null && (!message.IsOnline || a.OnlineBeschikbaar))
                        .Select(a => a.ID)
                        .ToArray();
                    _cacheClient.Add(cacheKey, message.Ids, TimeSpan.FromHours(1));
                }

            }

            // Every option and the full comma-joined ID list go into the key, so requests
            // differing in any of them get separate cache entries.
            var outerKey = $"GetAccommdationsHandlerAsync20230801_{_UnitOfWork.Hash}_{message.LoadExtraData}_{message.LoadEigenaren}_{message.LoadKenmerken}_{message.Platformkey}_{string.Join(",", message.Ids)}_{message.LanguageCode ?? ""}";
            // FutureValue defers this query so that Z.EntityFramework.Plus can send it in one
            // batch with changedKosten. The batch runs when a .Value is first read.
            var accChanged = _UnitOfWork.Accommodatie.FindWhere(a => message.Ids.Contains(a.ID)).Select(b => b.DatumtijdLaatstGewijzigd).OrderByDescending(b => b).Take(1).FutureValue();
            // This stays an unexecuted query of extra-cost IDs linked to the requested
            // accommodations and is used as a subquery below.
            var cst = _UnitOfWork.AccommodatieKosten.FindWhere(a => message.Ids.Contains(a.Accommodatie)).Select(a => a.ExtraKosten);
            var changedKosten = _UnitOfWork.ExtraKosten.FindWhere(k => cst.Contains(k.ID)).Select(b => b.DatumtijdLaatstGewijzigd).OrderByDescending(b => b).Take(1).FutureValue();
            // The factory runs only when the helper needs to build the list.
            var cached = await _cacheClient.GetOrAddWithDateChangedAsync<Accommodatie>(outerKey, async (s, c) =>
            {
                // All parks are read once so each accommodation's ParkApiKey can be looked up in
                // memory.
                var parkconfigs = _UnitOfWork.Park.FindAll().ToList();
                // The database query projects into accTmp, which limits the selected columns and
                // related collections, and the rows are copied into Accommodatie afterwards.
                var query = await _UnitOfWork.Accommodatie.FindAll()
                    .Where(a => message.Ids.Contains(a.ID))
                     .Select(a => new accTmp
                     {
                         ID = a.ID,
                         Code = a.Code,
                         Locatie = a.Locatie,
                         Aankomsttijd= a.Aankomsttijd,
                         Vertrektijd= a.Vertrektijd,
                         Naam = a.Naam,
                         ReserveringGroepID = a.ReserveringGroepID,
                         Adres = a.Adres,
                         LandID = a.LandID,
                         MinAantalPersonen = a.MinAantalPersonen,
                         Plaats = a.Plaats,
                         Postcode = a.Postcode,
                         GeoCode = a.GeoCode,
                         PrijsPerPersoon = a.PrijsPerPersoon,
                         Slaapplaatsen = a.Slaapplaatsen,
                         HuisdierenToegestaan = a.HuisdierenToegestaan,
                         AantalHuisdieren = a.AantalHuisdieren,
                         UrlWebsite = a.UrlWebsite,
                         AfrekenenUitPoule = a.AfrekenenUitPoule,
                         ColorHeader = a.ColorHeader,
                         KleurInPlanbord = a.KleurInPlanbord,
                         AccommodationAvailability = a.AccommodationAvailability,
                         BabyCountWithoutBed = a.BabyCountWithoutBed,
                         RecommendedSortOrder = a.RecommendedSortOrder,
                         Eigenaar = a.Eigenaar,
                         SleepPlaces = a.SleepPlaces,
                         AccommodatieKosten = a.AccommodatieKosten,
                         AccommodatieLand = a.AccommodatieLand,
                         AccommodatieKenmerk = a.AccommodatieKenmerk,
                         AccommodationRoom = a.AccommodationRoom,
                         ParkID = a.ParkID,
                         IsDeleted = a.IsDeleted,
                         Grootboekrekening = a.Grootboekrekening,
                         PersonsIncludedInRent = a.PersonsIncludedInRent
                     })
                     .ToListAsync();

                var acctmp = query.ToList();

                // ParkApiKey is the park's GarrofenPlatformLoginName, or null when no park has
                // that ParkID.
                var result = acctmp.Select(a => new Accommodatie
                {
                    ID = a.ID,
                    Code = a.Code,
                    Locatie = a.Locatie,
                    Aankomsttijd = a.Aankomsttijd,
                    Vertrektijd = a.Vertrektijd,
                    Naam = a.Naam,
                    ReserveringGroepID = a.ReserveringGroepID,
                    Adres = a.Adres,
                    LandID = a.LandID,
                    MinAantalPersonen = a.MinAantalPersonen,
                    Plaats = a.Plaats,
                    Postcode = a.Postcode,
                    GeoCode = a.GeoCode,
                    PrijsPerPersoon = a.PrijsPerPersoon,
                    Slaapplaatsen = a.Slaapplaatsen,
                    HuisdierenToegestaan = a.HuisdierenToegestaan,
                    AantalHuisdieren = a.AantalHuisdieren,
                    UrlWebsite = a.UrlWebsite,
                    AfrekenenUitPoule = a.AfrekenenUitPoule,
                    ColorHeader = a.ColorHeader,
                    KleurInPlanbord = a.KleurInPlanbord,
                    AccommodationAvailability = a.AccommodationAvailability,
                    BabyCountWithoutBed = a.BabyCountWithoutBed,
                    RecommendedSortOrder = a.RecommendedSortOrder,
                    Eigenaar = a.Eigenaar,
                    SleepPlaces = a.SleepPlaces,
                    AccommodatieKosten = a.AccommodatieKosten,
                    AccommodatieLand = a.AccommodatieLand,
                    AccommodatieKenmerk = a.AccommodatieKenmerk,
                    AccommodationRoom = a.AccommodationRoom,
                    ParkID = a.ParkID,
                    ParkApiKey = parkconfigs.Where(p => p.ID == a.ParkID).Select(p => p.GarrofenPlatformLoginName).FirstOrDefault(),
                    IsDeleted = a.IsDeleted,
                    Grootboekrekening = a.Grootboekrekening,
                    PersonsIncludedInRent = a.PersonsIncludedInRent

                })
                    .ToList();

                // With a language code, each accommodation keeps only the AccommodatieLand rows
                // whose Land equals that language's ID.
                if (message.LanguageCode != null)
                {
                    var taal = await _UnitOfWork.Taal.Find(a => a.Code == message.LanguageCode);
                    // The Select mutates and returns the same objects, so result and acctmpwork
                    // hold identical instances.
                    var acctmpwork = result.Select(x =>
                    {
                        x.AccommodatieLand = x.AccommodatieLand.Where(xl => xl.Land == taal.ID).ToList();
                        return x;
                    }).ToList();
                    return acctmpwork;
                }
                return result;
            },
      accChanged.Value.GetValueOrDefault(), changedKosten.Value.GetValueOrDefault());
            // All filters from here on run in memory over the cached list.
            var view = cached.AsQueryable();


            if (message.IsObject != null)
                view = view.Where(a => a.IsObject == message.IsObject.Value);

            // The list is narrowed again to the requested IDs.
            if (message.Ids != null && message.Ids.Length != 0)
                view = view.Where(a => message.Ids.Contains(a.ID));

            if (message.ChangedSince != null)
            {
                // ChangedSince is converted to UTC before being compared with
                // DatumtijdLaatstGewijzigd.
                var dateChanged = message.ChangedSince.Value.ToUniversalTime();
                view = view.Where(a => a.DatumtijdLaatstGewijzigd >= dateChanged);
            }


            // The count is taken before paging, so it is the total across all pages.
            var amount = view.Count();

            // Page is zero-based: Page 2 with PageSize 20 skips 40 rows and takes the next 20.
            // GetAll returns every filtered row.
            if (!message.GetAll)
                view = view.Skip(message.Page * message.PageSize).Take(message.PageSize);

            // Return the results.
            return new Tuple<List<Accommodatie>, int>(view.ToList(), amount);
        }

        /// <summary>
        /// Uses three untracked queries, one each for accommodation costs, their extra costs and
        /// those costs' country rows, and then joins them in memory. Each accommodation's
        /// AccommodatieKosten is replaced with a new list of its matching rows.
        /// </summary>
        private void LoadExtraKosten(List<Accommodatie> result, List<int> ids)
        {
            var vw_AccKosten =
                _UnitOfWork.AccommodatieKosten.AsNoTracking().Where(b => ids.Contains(b.Accommodatie)).ToList();
            // kostenIds is a lazy projection over the loaded list and is re-enumerated by each
            // query that uses it.
            var kostenIds = vw_AccKosten.Select(k => k.ExtraKosten);
            var vw_Kosten =
                _UnitOfWork.ExtraKosten.AsNoTracking().Where(k => kostenIds.Contains(k.ID)).ToList();
            var vw_kostenlands = _UnitOfWork.ExtraKostenLand.AsNoTracking().Where(l => kostenIds.Contains(l.ExtraKosten)).ToList();
            foreach (var acc in result)
            {

                acc.AccommodatieKosten = new List<AccommodatieKosten>();
                var kostenvoor = vw_AccKosten.Where(i => i.Accommodatie == acc.ID).ToList();
                foreach (var item in kostenvoor)
                {
                    // The loop variable is copied before the lambdas capture it.
                    var localitem = item;
                    item.ExtraKosten1 = vw_Kosten.FirstOrDefault(k => k.ID == localitem.ExtraKosten);
                    item.ExtraKosten1.ExtraKostenLand = vw_kostenlands.Where(
                          l => l.ExtraKosten == localitem.ExtraKosten).ToList();
                    acc.AccommodatieKosten.Add(item);
                }
            }
        }

        /// <summary>
        /// Loads all requested owners in one untracked query. Each accommodation with an Eigenaar
        /// gets the customer with that ID, or null if none was loaded. Accommodations without an
        /// owner are left unchanged.
        /// </summary>
        private async Task LoadEigenaren(List<Accommodatie> result, IEnumerable<int> eigenarenIds)
        {
            var eigenaren = await _UnitOfWork.Klant.AsNoTracking()
                .Where(x => eigenarenIds.Contains(x.ID))
                .ToListAsync();
            foreach (var acc in result)
            {
                if (acc.Eigenaar.HasValue)
                {
                    acc.EigenaarKlant = eigenaren.FirstOrDefault(x => x.ID == acc.Eigenaar.Value);
                }

            }
        }
    }
}
