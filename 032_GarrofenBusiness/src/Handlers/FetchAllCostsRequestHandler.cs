/*
 * Serves a request for the full list of extra costs, keeping that list in a cache entry that is
 * refreshed by loading only the rows changed since the newest cached change time. The async entry
 * point forwards to the synchronous explicit implementation, which does all the work. That method
 * first returns an empty list for one named database when no platform key is given. It then reads
 * the list from the cache, merging in changed rows together with their per-language entries.
 * Finally, it optionally applies a tour operator's cost overrides and a changed-since filter. The
 * three Load helpers attach child rows to costs by matching each child's ExtraKosten value to the
 * cost ID.
 */
using System.Threading.Tasks;
using Garrofen.Data.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Messaging.Interfaces;
using System.Collections.Generic;
using System.Linq;
using ServiceStack.Logging;
using System;
using Garrofen.Data.Models;
using Garrofen.Business.Helpers;
using Z.EntityFramework.Plus;
using ServiceStack.Caching;

namespace Garrofen.Business.Handlers
{
    public partial class FetchAllCostsRequestHandler : IHandleAsync<FetchAllCostsRequest, List<ExtraKosten>>,
                                          IHandle<FetchAllCostsRequest, List<ExtraKosten>>
    {
        private readonly ILog _log;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly ICacheClient _CacheClient;
        /// <summary>
        /// Cache key for the cost list, fixed in the constructor, so every handler built on a unit
        /// of work with the same Hash shares one cache entry.
        /// </summary>
        private string _key;

        public FetchAllCostsRequestHandler(IUnitOfWork unitOfWork, ICacheClient cacheClient)
        {
            _UnitOfWork = unitOfWork;
            _CacheClient = cacheClient;
            _key = "_CostList_20230926_" + _UnitOfWork.Hash;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<List<ExtraKosten>> Handle(FetchAllCostsRequest message)
        {
            // Runs the explicit synchronous Handle on the caller's thread; since nothing is
            // awaited, the returned task is already completed.
            return ((IHandle<FetchAllCostsRequest, List<ExtraKosten>>)this).Handle(message);
        }

        /// <summary>
        /// Replaces each cost's ExtraKostenLand with a fresh list of the matching entries, so a
        /// cost with no match ends up with an empty list rather than keeping old entries.
        /// </summary>
        private void LoadLanden(List<ExtraKosten> result, IEnumerable<ExtraKostenLand> landen)
        {
            foreach (var acc in result)
            {
                acc.ExtraKostenLand = new List<ExtraKostenLand>();

                // landen is filtered once per cost, so the source is enumerated again for every
                // cost in result.
                var locs = landen.Where(i => i.ExtraKosten == acc.ID).ToList();
                foreach (var loc in locs)
                {
                    acc.ExtraKostenLand.Add(loc);
                }
            }
        }

        /// <summary>
        /// Same pattern as LoadLanden, but for price rows: every cost gets a new list, which is
        /// empty when nothing matches.
        /// </summary>
        private void LoadPrijzen(List<ExtraKosten> result, IEnumerable<ExtraKostenPrijs> prijzen)
        {
            foreach (var acc in result)
            {
                acc.ExtraKostenPrijs = new List<ExtraKostenPrijs>();

                var locs = prijzen.Where(i => i.ExtraKosten == acc.ID).ToList();
                foreach (var loc in locs)
                {
                    acc.ExtraKostenPrijs.Add(loc);
                }
            }
        }

        private void LoadAccommdaties(List<ExtraKosten> result, IEnumerable<AccommodatieKosten> accs)
        {
            // Collects the cost IDs that have at least one accommodation row; a cost not in this
            // set keeps whatever AccommodatieKosten it already had, unlike the other two loaders,
            // which always reset the list.
            var accids = accs.Select(a => a.ExtraKosten).ToHashSet();
            foreach (var acc in result)
            {
                if (accids.Contains(acc.ID))
                {
                    acc.AccommodatieKosten = new List<AccommodatieKosten>();

                    var locs = accs.Where(i => i.ExtraKosten == acc.ID).ToList();
                    foreach (var loc in locs)
                    {
                        acc.AccommodatieKosten.Add(loc);
                    }
                }
            }
        }

        List<ExtraKosten> IHandle<FetchAllCostsRequest, List<ExtraKosten>>.Handle(FetchAllCostsRequest message)
        {
            // Logs the whole request message along with the handler label.
            _log.Info("FetchAllCostsHandler", message);
            // Both conditions must hold: on this database a missing or blank PlatformKey yields an
            // empty list, while on any other database it is ignored.
            if (_UnitOfWork.DatabaseName == "bookzoplatform" && string.IsNullOrWhiteSpace(message.PlatformKey))
            {
                return new List<ExtraKosten>();
            }

            // Deferred Z.EntityFramework.Plus futures for the latest change time of costs and of
            // accommodations; both run in one batch when the first Value is read after the cache
            // factory. A table with no rows or a null time gives default(DateTime) there.
            var lastVS = _UnitOfWork.ExtraKosten.FindAll().Select(b => b.DatumtijdLaatstGewijzigd)
                .OrderByDescending(b => b).OrderByDescending(b => b).Take(1).FutureValue();
            var lastVSA = _UnitOfWork.Accommodatie.FindAll().Select(b => b.DatumtijdLaatstGewijzigd)
                .OrderByDescending(b => b).OrderByDescending(b => b).Take(1).FutureValue();

            // The factory receives the cached list as c, null when nothing is cached yet, and
            // returns the list to store. The two change times are passed to the helper alongside
            // the factory.
            var result = _CacheClient.GetOrAddWithDateChanged<ExtraKosten>(_key, (s, c) =>
            {
                // Newest change time among cached costs; null when there is no cache, which makes
                // the filter below load every cost.
                var lastChanged = c?.Max(i => i.DatumtijdLaatstGewijzigd);
                // Columns are projected before filtering so the query fetches only these fields.
                // Afbeelding is fetched only so its length can be stored as AfbeeldingLength; the
                // bytes are not kept on the cached object.
                var changed = _UnitOfWork.ExtraKosten.AsNoTracking().Select(k => new
                {
                    k.ID,
                    k.Code,
                    k.Eenheid,
                    k.PrijsInclusiefBtw,
                    k.AltijdToevoegen,
                    k.KortingOvernemen,
                    k.PrijsSoort,
                    k.BtwPercentage,
                    k.TeruggaveBijAnnuleren,
                    k.OnlineTeBoeken,
                    k.Guid,
                    k.Grootboekrekening,
                    k.SpecificatieCode,
                    k.MaxPrijs,
                    k.PrijsInclusiefBtwMax,
                    k.MaxSoort,
                    k.MaxAantal,
                    k.Voorraad,
                    k.OmzetVoorEigenaar,
                    k.MinPrijs,
                    k.PrijsInclusiefBtwMin,
                    k.MinSoort,
                    k.DatumtijdLaatstGewijzigd,
                    k.IsDeleted,
                    k.InHuurVoorPercentage,
                    k.BerekenenOverInclusief,
                    k.VanTotDatum,
                    k.Regelnummer,
                    k.KostenSoortTD,
                    k.IngebrepenBijHuur,
                    k.Group,
                    k.ProvisieBerekenen,
                    k.ChannelId,
                    k.KortingEigenaren,
                    k.AantalCorrectie,
                    k.Xdagen,
                    k.Leeftijdgroepen,
                    k.CancelConformPercentage,
                    k.Afbeelding,
                    k.XdagenFirstDay,
                    k.XdagenSecondDay,
                    k.IsOptionalForOwner,
                    k.NumberOfFreeItems,
                    k.KostenTouroperatorBerekenen,
                    k.PayOnArrival,
                    k.ExcludeFromInvoice,
                    k.Disabled,
                })
                    .Where(k => (lastChanged == null || k.DatumtijdLaatstGewijzigd > lastChanged))
                    .ToList().Select(k => new ExtraKosten
                    {
                        ID = k.ID,
                        Code = k.Code,
                        Eenheid = k.Eenheid,
                        PrijsInclusiefBtw = k.PrijsInclusiefBtw,
                        AltijdToevoegen = k.AltijdToevoegen,
                        KortingOvernemen = k.KortingOvernemen,
                        PrijsSoort = k.PrijsSoort,
                        BtwPercentage = k.BtwPercentage,
                        TeruggaveBijAnnuleren = k.TeruggaveBijAnnuleren,
                        OnlineTeBoeken = k.OnlineTeBoeken,
                        Guid = k.Guid,
                        Grootboekrekening = k.Grootboekrekening,
                        SpecificatieCode = k.SpecificatieCode,
                        MaxPrijs = k.MaxPrijs,
                        PrijsInclusiefBtwMax = k.PrijsInclusiefBtwMax,
                        MaxSoort = k.MaxSoort,
                        MaxAantal = k.MaxAantal,
                        Voorraad = k.Voorraad,
                        OmzetVoorEigenaar = k.OmzetVoorEigenaar,
                        MinPrijs = k.MinPrijs,
                        PrijsInclusiefBtwMin = k.PrijsInclusiefBtwMin,
                        MinSoort = k.MinSoort,
                        DatumtijdLaatstGewijzigd = k.DatumtijdLaatstGewijzigd,
                        IsDeleted = k.IsDeleted,
                        InHuurVoorPercentage = k.InHuurVoorPercentage,
                        BerekenenOverInclusief = k.BerekenenOverInclusief,
                        VanTotDatum = k.VanTotDatum,
                        Regelnummer = k.Regelnummer,
                        KostenSoortTD = k.KostenSoortTD,
                        IngebrepenBijHuur = k.IngebrepenBijHuur,
                        Group = k.Group,
                        ProvisieBerekenen = k.ProvisieBerekenen,
                        ChannelId = k.ChannelId,
                        KortingEigenaren = k.KortingEigenaren,
                        AantalCorrectie = k.AantalCorrectie,
                        Xdagen = k.Xdagen,
                        Leeftijdgroepen = k.Leeftijdgroepen,
                        CancelConformPercentage = k.CancelConformPercentage,
                        AfbeeldingLength = k.Afbeelding?.Length ?? 0,
                        XdagenFirstDay = k.XdagenFirstDay,
                        XdagenSecondDay = k.XdagenSecondDay,
                        IsOptionalForOwner = k.IsOptionalForOwner,
                        NumberOfFreeItems = k.NumberOfFreeItems,
                        KostenTouroperatorBerekenen = k.KostenTouroperatorBerekenen,
                        PayOnArrival = k.PayOnArrival,
                        ExcludeFromInvoice = k.ExcludeFromInvoice,
                        Disabled = k.Disabled,
                    }).ToList();
                // Each cost's descriptions per language, as the async path loads them (a line
                // takes its description from them).
                var ids = changed.Select(k => k.ID).ToList();
                // Only the changed costs get their language rows loaded here, filtered in the
                // query by the changed IDs; cached costs that are not reloaded keep the rows
                // attached when they were loaded.
                LoadLanden(changed, _UnitOfWork.ExtraKostenLand.FindAll().Where(l => ids.Contains(l.ExtraKosten)).ToList());
                // Cached costs whose ID was reloaded are dropped and the reloaded versions are
                // appended. For example, a cache holding 1, 2, 3 with changes to 2 and 4 gives 1,
                // 3, 2, 4.
                return c == null
                ? changed
                : c.Where(i => !changed.Select(a => a.ID).Contains(i.ID)).Concat(changed).ToList();
            }, new[] {lastVS.Value.GetValueOrDefault(), lastVSA.Value.GetValueOrDefault()});

            // Operator overrides apply only when a tour operator is named; a blank value skips
            // this block.
            if (!string.IsNullOrWhiteSpace(message.Touroperator))
            {
                // Matches the operator by name or channel manager code, ignoring case, and takes
                // the first match; its Costs are loaded with it through IncludeOptimized.
                var to = _UnitOfWork.Touroperator.IncludeOptimized(t => t.Costs).Where(t =>
                    t.Naam.ToLower() == message.Touroperator.ToLower()
                    || t.ChannelManagerCode.ToLower() == message.Touroperator.ToLower()).FirstOrDefault();
                if (to != null)
                {
                    // Each matching operator cost overrides AltijdToevoegen: RemoveFromReservation sets it
                    // false, any type other than None sets it true, and None leaves the stored
                    // value. These writes change the objects returned by the cache client.
                    for (var index = result.Count - 1; index >= 0; index--)
                    {
                        // When several operator costs point at the same cost, each one applies in
                        // turn, so the last one that is not None decides the value.
                        foreach (var toc in to.Costs)
                        {
                            if (toc.CostID == result[index].ID && toc.TourOperatorCostType == TourOperatorCostType.RemoveFromReservation)
                            {
                                result[index].AltijdToevoegen = false;
                            }
                            else if (toc.CostID == result[index].ID && toc.TourOperatorCostType != TourOperatorCostType.None)
                            {
                                result[index].AltijdToevoegen = true;
                            }
                        }
                    }
                }
            }

            // ChangedSince narrows the final list to costs changed at or after that moment. This
            // check uses >=, whereas the cache refresh uses a strict > comparison.
            if (message.ChangedSince.HasValue)
            {
                // Converted to UTC before the comparison, so a local-time argument is shifted. How
                // an Unspecified kind is treated follows DateTime.ToUniversalTime.
                var dateChanged = message.ChangedSince.Value.ToUniversalTime();
                // Asks the database directly for changed IDs instead of using the cached change
                // times. A cost in that set that is missing from result is not added.
                var changedCosts = _UnitOfWork.ExtraKosten.AsNoTracking().Where(k => k.DatumtijdLaatstGewijzigd >= dateChanged).Select(k => k.ID).ToList();
                // Keeps result order; only costs whose ID is in the database set remain.
                return result.Where(k => changedCosts.Contains(k.ID)).ToList();
            }

            // With no ChangedSince, the full merged list goes back, including any tour operator
            // overrides written onto the cached objects.
            return result;
        }
    }
}
