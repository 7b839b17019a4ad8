/*
 * Finds the open stay periods of a booking search: rows of the booking table that fall in the
 * requested window, do not overlap a booked period of the same object, and belong to an object
 * whose sleeping places can seat the party. HandleNew caches the whole answer under a key built
 * from the search inputs, and only when object IDs are given; otherwise it calls Handle directly.
 * Handle loads actions, sleeping places, settings and arrangements through cache helpers keyed by
 * the unit of work's Hash and the newest change stamp of their table. It then runs a loop that
 * widens the end of the fetched window and queries again. Handle writes NumberOfNights back into
 * the request, so the caller's message has changed once the call returns.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Gateways.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Shared.Interfaces;
using ServiceStack.Caching;
using ServiceStack.Logging;

namespace Garrofen.Business.Handlers
{
    public partial class GetFreePeriodsMelrevanHandler : IHandleAsync<GetFreePeriodsMelrevanRequest,List<BoekingsTabelWithCost>>
    {
        private readonly ILog _logger;
        private readonly IUnitOfWork _UnitOfWork;
        private readonly IDispatcher _dispatcher;
        private readonly ISettingsController _settingsController;
        private readonly IActionController _actionController;
        private readonly IProvideCurrentTime _timeprovider;
        private List<ExtraKosten> _Costs;
        private List<ExtraKosten> _AllCosts;
        private Dictionary<int, List<AccommodatieKosten>> _CostsPerAccommodation = new Dictionary<int, List<AccommodatieKosten>>();
        private readonly ICacheClient _CacheClient;
        private readonly IFeatureFlagValidator _featureFlagValidator;

        /// <summary>
        /// The logger is named after GetType(), the runtime type, so a derived handler logs under
        /// its own name.
        /// </summary>
        public GetFreePeriodsMelrevanHandler(IUnitOfWork unitOfWork, IDispatcher dispatcher, ISettingsController settingsController, IActionController actionController, IProvideCurrentTime timeprovider, ICacheClient cacheClient, IFeatureFlagValidator featureFlagValidator)
        {
            _timeprovider = timeprovider;
            _settingsController = settingsController;
            _UnitOfWork = unitOfWork;
            _dispatcher = dispatcher;
            _actionController = actionController;
            _featureFlagValidator = featureFlagValidator;
            _CacheClient = cacheClient;
            _logger = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Returns true as soon as any non-null ID in objectIds has a set in items that holds
        /// datum. Null IDs and IDs with no entry are skipped, and an empty list gives false.
        /// HashSet&lt;DateTime&gt; compares full values, so a datum with a time of day matches only
        /// an entry with that same time.
        /// </summary>
        private bool IsVertrekDag(DateTime datum, List<int?> objectIds, Dictionary<int, HashSet<DateTime>> items)
        {
            foreach (int? value in objectIds)
            {
                if (value.HasValue && items.ContainsKey(value.Value))
                {
                    HashSet<DateTime> vertreklijst = items[value.Value];
                    if (vertreklijst.Contains(datum))
                    {
                        return true;
                    }
                }
            }
            return false;

        }

        private async Task<List<Actie>> GetDiscounts()
        {
            // This is the newest change stamp over all Actie rows. An empty table or a null stamp
            // gives null, and GetValueOrDefault then turns it into DateTime.MinValue. The stamp
            // goes to the cache helper together with the key.
            var lastModified = (await _UnitOfWork.Actie.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync()).GetValueOrDefault();
            // The key varies only by the unit of work's Hash, so every request on the same data
            // shares one discounts entry.
            var cacheKey = $"_freeperiodsdiscounts_{_UnitOfWork.Hash}";
            return await _CacheClient.GetOrAddWithDateChangedAsync<Actie>(cacheKey, async (s, c) =>
            {
                // Asks the action controller for the current discounts at the UTC clock time, with
                // no filter in the first two arguments. GetActions uses the local date instead.
                var discounts = await this._actionController.GetCurrentDiscountsAsync(null, null, _timeprovider.UtcNow);
                return discounts;
            }, lastModified);
        }
        /// <summary>
        /// Non-deleted actions whose ActieVanaf/ActieTotEnMet window contains today, with related data loaded.
        /// </summary>
        private async Task<List<Actie>> GetActions()
        {
            var dateTimeNow = _timeprovider.Now.Date;
            var lastModified = (await _UnitOfWork.Actie.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync()).GetValueOrDefault();
            var cacheKey = $"_freeperiodsActions_{_UnitOfWork.Hash}";
            return await _CacheClient.GetOrAddWithDateChangedAsync<Actie>(cacheKey, async (s, c) =>
            {
                return await this._UnitOfWork.Actie.FindWhere(_ =>
                    _.ActieVanaf <= dateTimeNow && _.ActieTotEnMet >= dateTimeNow && _.IsDeleted == null)
                        .Include(_ => _.ActiePrijzen)
                        .Include(_ => _.ActieAccommodatie)
                    .ToListAsync();
            }, lastModified);
        }

        /// <summary>
        /// Extra costs that are neither disabled nor deleted, with their price periods.
        /// </summary>
        private async Task<List<ExtraKosten>> GetAllCosts()
        {
            var dateTimeNow = _timeprovider.Now.Date;
            var lastModified = (await _UnitOfWork.ExtraKosten.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync()).GetValueOrDefault();
            // The fixed segment in this key separates this entry from any other entry built from
            // the same Hash.
            var cacheKey = $"_freeperiodsCost_20230712_{_UnitOfWork.Hash}";
            return await _CacheClient.GetOrAddWithDateChangedAsync<ExtraKosten>(cacheKey, async (s, c) =>
            {
                // Price periods are included so the cached objects carry them without another
                // query.
                var items = await this._UnitOfWork.ExtraKosten.FindWhere(_ => !_.Disabled && _.IsDeleted == null)
                        .Include(_ => _.ExtraKostenPrijs).ToListAsync();

                return items;
            }, lastModified);
        }
        /// <summary>
        /// Reuses the cached GetAllCosts list and filters it in memory. Only costs that can be
        /// booked online and are always added remain, so both methods share one cache entry.
        /// </summary>
        private async Task<List<ExtraKosten>> GetCosts()
        {
            var items = await GetAllCosts();
            return items.Where(k => k.OnlineTeBoeken && k.AltijdToevoegen).ToList();
        }


        /// <summary>
        /// Non-deleted arrangements bookable today, read without change tracking.
        /// </summary>
        private async Task<List<Arrangement>> GetArrangements()
        {
            var dateTimeNow = _timeprovider.Now.Date;
            var lastModified = (await _UnitOfWork.Arrangement.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync()).GetValueOrDefault();
            var cacheKey = $"_freeperiodsArrangements_{_UnitOfWork.Hash}";
            return await _CacheClient.GetOrAddWithDateChangedAsync<Arrangement>(cacheKey, async (s, c) =>
            {
                // BoekVanaf and BoekTotEnMet are compared with today's local date, both ends
                // inclusive. Which arrangements count as bookable therefore depends on when the
                // entry was filled.
                return await this._UnitOfWork.Arrangement.FindWhere(_ =>
                        _.IsDeleted == null && _.BoekVanaf <= dateTimeNow && _.BoekTotEnMet >= dateTimeNow)
                        .AsNoTracking()
                        .Include(_ => _.ArrangementExtraKosten.Select(__ => __.ExtraKosten1))
                        .Include(_ => _.ArrangementAccommodaties)
                        .ToListAsync();
            }, lastModified);
        }

        /// <summary>
        /// The flags the party check needs, for every sleeping place.
        /// </summary>
        private async Task<List<SleepPlaceWithBabyCountWithoutBed>> GetSleepplaces()
        {
            var dateTimeNow = _timeprovider.Now.Date;
            var lastModified = (await _UnitOfWork.Accommodatie.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync()).GetValueOrDefault();
            // The entry is keyed to the change stamps of Accommodatie, not of the sleeping places
            // themselves.
            var cacheKey = $"_freeperiodsSleepplaces_{_UnitOfWork.Hash}";
            return await _CacheClient.GetOrAddWithDateChangedAsync<SleepPlaceWithBabyCountWithoutBed>(cacheKey, async (s, c) =>
            {
                return await GetSleeplacesWithBabyCountWithoutQueryBinder();
            }, lastModified);
        }

        /// <summary>
        /// Only requests with ObjectIds are cached. The key holds every search input, so
        /// different parties or special IDs never share an entry.
        /// </summary>
        public async Task<List<BoekingsTabelWithCost>> HandleNew(GetFreePeriodsMelrevanRequest message)
        {
            // Starts from the newest reservation change. Below it is combined with the stamps of
            // the other tables that feed the result.
            var lastModified = (await _UnitOfWork.Reservering.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync()).GetValueOrDefault();
            string cacheKey = null;
            // ObjectIds must not be null, because Any is called on it directly. The IDs join in
            // the order given, so the same set in another order gives another key. Null party
            // counts print as empty text. NumberOfNights is read here before Handle can change it,
            // so the key holds the caller's value.
            if (message.ObjectIds.Any())
                cacheKey = $"_FreePeriodsSearch_{_UnitOfWork.Hash}_{message.From:yyyyMMdd}_{message.Until:yyyyMMdd}_{string.Join(",", message.ObjectIds)}_{message.Seniors}_{message.Adults}_{message.Youths}_{message.Childs}_{message.Babies}_{message.NumberOfNights}_{string.Join(",", message.Actions ?? new int[0])}_{string.Join(",", message.Arrangements ?? new int[0])}";
            else
                return await Handle(message);

            Task<DateTime?> lastModifiedActions = null;
            Task<DateTime?> lastModifiedExtraKosten = null;
            Task<DateTime?> lastModifiedDiscounts = null;
            Task<DateTime?> lastModifiedArrangeennts = null;
            Task<DateTime?> lastModifiedAccommodaties = null;
            
            // The five queries start together and are awaited as a group below. Actie is read
            // twice, once for actions and once for discounts.
            lastModifiedActions = _UnitOfWork.Actie.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync();
            lastModifiedExtraKosten = _UnitOfWork.ExtraKosten.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync();
            lastModifiedDiscounts = _UnitOfWork.Actie.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync();
            lastModifiedArrangeennts = _UnitOfWork.Arrangement.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync();
            lastModifiedAccommodaties = _UnitOfWork.Accommodatie.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync();
            await Task.WhenAll(lastModifiedActions, lastModifiedExtraKosten, lastModifiedDiscounts, lastModifiedArrangeennts, lastModifiedAccommodaties);
            // Max over DateTime? skips nulls, so the newest stamp across the six tables wins. For
            // example, reservations changed at 10:00 and arrangements at 11:30 give 11:30. If
            // every stamp is null, the result is DateTime.MinValue.
            lastModified = new[] { lastModified, lastModifiedActions.Result, lastModifiedExtraKosten.Result, lastModifiedDiscounts.Result, lastModifiedArrangeennts.Result, lastModifiedAccommodaties.Result }.Max().GetValueOrDefault();

            return await _CacheClient.GetOrAddWithDateChangedAsync<BoekingsTabelWithCost>(cacheKey, async (s, c) =>
            {
                // On a cache miss the whole search runs through Handle, and a copy of its list is
                // stored.
                var result = await Handle(message);
                return result.ToList();
            }, lastModified);
        }

        /// <summary>
        /// Returns the IDs of accommodations whose sleeping places can seat the given party. A
        /// cheap count check comes first, then a greedy seat assignment.
        /// </summary>
        private IEnumerable<int> GetSleepplacesSuitedForParty(IEnumerable<SleepPlaceWithBabyCountWithoutBed> sleepplaces, int seniors, int adults, int youths, int childs, int babies)
        {
            var result = new List<int>();
            // Groups places per accommodation and keeps only groups where each category has enough
            // suited places. Baby capacity is the largest BabyCountWithoutBed in the group (null
            // counts as 0) plus the places suited for a baby. The dictionary values come from
            // ToList, so they are new lists and adding to them does not touch the caller's
            // sequence.
            var sleepPlaceWithBool = sleepplaces.GroupBy(a => a.AccommodatieID).Where(g => (g.Max(c=>(c.BabyCountWithoutBed.HasValue ? c.BabyCountWithoutBed : 0))+g.Count(c => c.SuitedForBaby)) >= babies && g.Count(c => c.SuitedForChild) >= childs && g.Count(c => c.SuitedForAdult) >= adults && g.Count(c => c.SuitedForYouth) >= youths && g.Count(c => c.SuitedForSenior) >= seniors).ToDictionary(k => k.Key, v => v.ToList());
            var usedIdsPerAccommodatie = new HashSet<int>();

            int lowestInt = Int32.MaxValue;
            int lowestId = 0;

            foreach (var kvp in sleepPlaceWithBool)
            {
                int accommodatieId = kvp.Key;
                var sleepPlaces = kvp.Value;
                bool suited = true;

                // The same set is reused for each accommodation, so it is cleared before that
                // accommodation's assignment starts.
                usedIdsPerAccommodatie.Clear();

                // Babies without a bed become extra places that only a baby may take. Their count
                // comes from the first place in the group, and that count is added to the list.
                var babiesWithoutBed = sleepPlaces.FirstOrDefault()?.BabyCountWithoutBed ?? 0;
                for (int i = 0; i < babiesWithoutBed; i++)
                {
                    // These IDs count down from Int32.MaxValue, so they stay positive and pass the
                    // lowestId > 0 test in the baby loop.
                    sleepPlaces.Add(new SleepPlaceWithBabyCountWithoutBed
                    {
                        AccommodatieID = sleepPlaces.First().AccommodatieID,
                        SuitedForBaby = true,
                        ID = Int32.MaxValue-i,
                        SuitedForAdult = false,
                        SuitedForChild = false,
                        SuitedForSenior = false,
                        SuitedForYouth = false
                    });
                }

                // Categories are placed in a fixed order: seniors, adults, youths, children,
                // babies. Each person gets the suited place with the fewest true flags, so
                // versatile places are kept for later categories. Take places A (adult only) and B
                // (adult and child) with one adult and one child: the adult gets A (1 flag), and
                // the child can still have B.
                for (int i = 0; suited && i < seniors; i++)
                {
                    lowestInt = Int32.MaxValue;
                    lowestId = 0;
                    foreach (var sp in sleepPlaces)
                    {
                        if (sp.SuitedForSenior)
                        {
                            var trueCount = CountTrue(sp.SuitedForSenior, sp.SuitedForAdult, sp.SuitedForYouth, sp.SuitedForChild, sp.SuitedForBaby);
                            if (trueCount < lowestInt)
                            {
                                lowestId = sp.ID;
                                lowestInt = trueCount;
                            }
                        }
                    }
                    // lowestId stays 0 when no place qualified, which ends the check for this
                    // accommodation. A place whose ID is 0 or below is treated the same as no
                    // place.
                    if (lowestId <= 0) { suited = false; break; }
                    usedIdsPerAccommodatie.Add(lowestId);
                }

                // From here on each loop skips IDs already in usedIdsPerAccommodatie, so one place
                // holds one person. On a tie in flag count, the first place in list order wins,
                // because the comparison is strict.
                for (int i = 0; suited && i < adults; i++)
                {
                    lowestInt = Int32.MaxValue;
                    lowestId = 0;
                    foreach (var sp in sleepPlaces)
                    {
                        if (!usedIdsPerAccommodatie.Contains(sp.ID) && sp.SuitedForAdult)
                        {
                            var trueCount = CountTrue(sp.SuitedForSenior, sp.SuitedForAdult, sp.SuitedForYouth, sp.SuitedForChild, sp.SuitedForBaby);
                            if (trueCount < lowestInt)
                            {
                                lowestId = sp.ID;
                                lowestInt = trueCount;
                            }
                        }
                    }
                    if (lowestId <= 0) { suited = false; break; }
                    usedIdsPerAccommodatie.Add(lowestId);
                }

                for (int i = 0; suited && i < youths; i++)
                {
                    lowestInt = Int32.MaxValue;
                    lowestId = 0;
                    foreach (var sp in sleepPlaces)
                    {
                        if (!usedIdsPerAccommodatie.Contains(sp.ID) && sp.SuitedForYouth)
                        {
                            var trueCount = CountTrue(sp.SuitedForSenior, sp.SuitedForAdult, sp.SuitedForYouth, sp.SuitedForChild, sp.SuitedForBaby);
                            if (trueCount < lowestInt)
                            {
                                lowestId = sp.ID;
                                lowestInt = trueCount;
                            }
                        }
                    }
                    if (lowestId <= 0) { suited = false; break; }
                    usedIdsPerAccommodatie.Add(lowestId);
                }

                for (int i = 0; suited && i < childs; i++)
                {
                    lowestInt = Int32.MaxValue;
                    lowestId = 0;
                    foreach (var sp in sleepPlaces)
                    {
                        if (!usedIdsPerAccommodatie.Contains(sp.ID) && sp.SuitedForChild)
                        {
                            var trueCount = CountTrue(sp.SuitedForSenior, sp.SuitedForAdult, sp.SuitedForYouth, sp.SuitedForChild, sp.SuitedForBaby);
                            if (trueCount < lowestInt)
                            {
                                lowestId = sp.ID;
                                lowestInt = trueCount;
                            }
                        }
                    }
                    if (lowestId <= 0) { suited = false; break; }
                    usedIdsPerAccommodatie.Add(lowestId);
                }

                for (int i = 0; suited && i < babies; i++)
                {
                    lowestInt = Int32.MaxValue;
                    lowestId = 0;
                    foreach (var sp in sleepPlaces)
                    {
                        if (!usedIdsPerAccommodatie.Contains(sp.ID) && sp.SuitedForBaby)
                        {
                            var trueCount = CountTrue(sp.SuitedForSenior, sp.SuitedForAdult, sp.SuitedForYouth, sp.SuitedForChild, sp.SuitedForBaby);
                            if (trueCount < lowestInt)
                            {
                                lowestId = sp.ID;
                                lowestInt = trueCount;
                            }
                        }
                    }
                    if (lowestId <= 0) { suited = false; break; }
                    usedIdsPerAccommodatie.Add(lowestId);
                }
                // An accommodation is listed only when every person of every category got a place.
                if (suited)
                    result.Add(accommodatieId);
            }
            return result;
        }
        

        /// <summary>
        /// Counts how many of the given flags are true. A place suited for adult and child scores
        /// 2.
        /// </summary>
        private static int CountTrue(params bool[] args)
        {
            return args.Count(t => t);
        }

        public async Task<List<BoekingsTabelWithCost>> Handle(GetFreePeriodsMelrevanRequest message)
        {
            var startdatum = message.From.Date;
            // This captures the requested stay length before the code below defaults or reshapes
            // NumberOfNights. The booking table query filters on it, and a null value there means
            // stays of every length pass.
            var nights = message.NumberOfNights;
            var totaleindatum = message.Until.Date;
            var eindatum = message.Until.Date;
            // eindatum starts equal to totaleindatum, so for any ordinary date it moves to Until
            // plus 13 months. That date is the ceiling the widening loop stops at.
            if (eindatum < totaleindatum.AddMonths(13))
            {
                eindatum = totaleindatum.AddMonths(13);
            }
            else if(Math.Floor(totaleindatum.Subtract(startdatum).TotalDays) < 14)
            {
                eindatum = eindatum.AddDays(21);
            }
            

            // The Delay(100) entry makes the wait on this list last at least 100 ms.
            List<Task> prefetchTasks = new List<Task>() { Task.Delay(100) };


            Task<List<Actie>> discountsTask = null;
            Task<List<Actie>> specialDiscountsTask = null;
            Task<List<SleepPlaceWithBabyCountWithoutBed>> sleepplacesTask = null;
            Task<List<BookedPeriod>> currentBookingsDictTask = null;
            Task<InstellingenOnline> accoBeschikbaarheidTask = null;
            Task<List<Arrangement>> arrangementenTask = null;
            Task<List<Arrangement>> specialArrangementsTask = null;

            // The minimum stay is resolved in order: request value, then the special discount,
            // then 2.
            if ((!message.NumberOfNights.HasValue || message.NumberOfNights.Value <= 0) && message.Actions?.Any() == true)
            {
                var dateUnitOfWork = _UnitOfWork;
                {
                    // Only the first action matching the requested IDs is loaded. If none is
                    // found, the stay length is left to the later default.
                    Actie sd = await dateUnitOfWork.Actie.FindWhere(_ => message.Actions.Contains(_.ID))
                        .Include(_ => _.ActiePrijzen)
                        .Include(_ => _.ActieAccommodatie).FirstOrDefaultAsync();

                    if (sd != null)
                    {
                        var verreMessage = new GetBookedPeriodsRequest { From = startdatum, Until = totaleindatum };
                        var boekingenVerre = (await _dispatcher.DispatchWithResultAsync(verreMessage)).ToList().AsParallel().AsOrdered();
                        // Keeps booked periods departing on or after the start and counts how many
                        // share each arrival day. When they all share one day, that count becomes
                        // the stay length. For example, three periods that all arrive on the same
                        // day give 3.
                        var dagen = boekingenVerre.Where(_ => _.Departure >= startdatum).GroupBy(d => d.Arrival).Select(_ => _.Count()).ToList();
                        if (dagen.Count == 1)
                            message.NumberOfNights = dagen.First();
                    }
                }
            }

            if (!message.NumberOfNights.HasValue || message.NumberOfNights.Value <= 0)
            {
                message.NumberOfNights = 2;
            }

            // The lookups share one database context, so each is awaited before the next starts.
            discountsTask = Task.FromResult(await GetDiscounts());
            prefetchTasks.Add(discountsTask);

            sleepplacesTask = Task.FromResult(await GetSleepplaces());
            prefetchTasks.Add(sleepplacesTask);

            // The online settings' MaxBookNights reshapes the minimum stay below.
            accoBeschikbaarheidTask = Task.FromResult(await _settingsController.GetSettingsOnlineAsync());

            // Special actions and both arrangement lookups are loaded only when actions were
            // requested. Without actions, arrangementenTask stays null. Special arrangements also
            // need requested arrangement IDs.
            if (message.Actions?.Any() == true)
            {
                var dateUnitOfWork = _UnitOfWork;
                {
                    specialDiscountsTask = Task.FromResult(await dateUnitOfWork.Actie.FindWhere(_ => message.Actions.Contains(_.ID))
                        .Include(_ => _.ActiePrijzen)
                        .Include(_ => _.ActieAccommodatie).ToListAsync());
                    prefetchTasks.Add(specialDiscountsTask);

                    arrangementenTask = Task.FromResult(await GetArrangements());
                    prefetchTasks.Add(arrangementenTask);

                    if (message.Arrangements?.Any() == true)
                    {
                        specialArrangementsTask = Task.FromResult(await dateUnitOfWork.Arrangement.FindWhere(_ => message.Arrangements.Contains(_.ID))
                            .AsNoTracking()
                            .Include(_ => _.ArrangementExtraKosten.Select(__ => __.ExtraKosten1))
                            .Include(_ => _.ArrangementAccommodaties)
                            .ToListAsync());

                        prefetchTasks.Add(specialArrangementsTask);
                    }
                }
            }

            var result = new List<BoekingsTabelWithCost>();

            try
            {
                // A timeout or any exception other than AggregateException is swallowed.
                await Task.WhenAll(prefetchTasks).WithActivityTimeout(60*5000, 10 * 1000);
            }
            catch (TimeoutException) { }
            catch (AggregateException ae)
            {
                // Wraps the aggregate failure of the prefetch in a new exception with the text
                // AggregateError.
                throw new Exception("AggregateError", ae);
            }
            catch (Exception) { }

            

            // With MaxBookNights above 1, the stay length becomes that value doubled while twice
            // it stays below the current length and it is at most 92. For example, MaxBookNights 7
            // with a length of 30 goes 7, 14, 28 and stops, because 56 is not below 30. A length
            // of 2 becomes 7.
            if (accoBeschikbaarheidTask.Result != null && accoBeschikbaarheidTask.Result.MaxBookNights > 1)
            {
                int? maxBoekingsduurInDagen = accoBeschikbaarheidTask.Result.MaxBookNights;
                while (maxBoekingsduurInDagen * 2 < message.NumberOfNights && maxBoekingsduurInDagen <= 92) {
                    maxBoekingsduurInDagen *= 2;
                }
                message.NumberOfNights = maxBoekingsduurInDagen;
            }

            // This is zero when Until has no time of day, because totaleindatum is Until.Date. In
            // that case the window end moves only at the bottom of the loop, not before each
            // query.
            int _totaleindatumOrig = totaleindatum.CompareTo(message.Until);
            DateTime previousEndDate = totaleindatum;
			
            // Each pass sets NumberOfNights to how far past Until the next window should reach,
            // queries, and then moves totaleindatum to Until plus that many days. With Until at
            // midnight and a length of 2, the sequence of lengths is 4, 8, 16 and so on, doubling
            // because the 2× test below holds each time. The window ahead of Until grows the same
            // way until it reaches the 13-month ceiling. result is rebuilt on every pass, so the
            // last pass's rows are returned.
            do
            {
                previousEndDate = totaleindatum;

                // The test is how far totaleindatum plus the current length lies past Until.
                // Beyond 5000 days the length becomes 1968 or the number of days from From to
                // Until.
                if (totaleindatum.AddDays(message.NumberOfNights.Value).Subtract(message.Until) > new TimeSpan(5000, 0, 0, 0))
                {
                    message.NumberOfNights = 5000;
                    if (totaleindatum.AddDays(message.NumberOfNights.Value).Subtract(message.Until) > new TimeSpan(1968, 0, 0, 0))
                    {
                        message.NumberOfNights = 1968;
                    }
                    else if (totaleindatum.AddDays(message.NumberOfNights.Value).Subtract(message.Until) <= new TimeSpan(0, 0, 0, 0))
                    {
                        message.NumberOfNights = (int)message.Until.Subtract(message.From).TotalDays;
                    }
                    else
                    {
                        message.NumberOfNights = (int)message.Until.Subtract(message.From).TotalDays;
                    }
                }
                else if (totaleindatum.AddDays(2 * message.NumberOfNights.Value).Subtract(message.Until) >= new TimeSpan(0, 0, 0, 0))
                {
                    // Doubling applies when the doubled length reaches at least Until from the
                    // current window end. Tripling below applies only when doubling does not reach
                    // it.
                    message.NumberOfNights *= 2;
                }
                else if (totaleindatum.AddDays(message.NumberOfNights.Value * 3).Subtract(message.Until) >= new TimeSpan(0, 0, 0, 0))
                {
                    message.NumberOfNights *= 3;
                }
                else if (totaleindatum.AddDays(message.NumberOfNights.Value).Subtract(message.Until) > new TimeSpan(100, 0, 0, 0))
                {
                    message.NumberOfNights = 100;
                }
                else if (totaleindatum.AddDays(message.NumberOfNights.Value).Subtract(message.Until) < new TimeSpan(0, 0, 0, 0))
                {
                    // A length that still falls short of Until is replaced by the whole
                    // From-to-Until span in days, truncated.
                    message.NumberOfNights = (int)message.Until.Subtract(message.From).TotalDays;
                }
                else
                {
                    // Otherwise the length becomes the number of days by which the window end plus
                    // the length passes Until.
                    message.NumberOfNights = (int)totaleindatum.AddDays(message.NumberOfNights.Value).Subtract(message.Until).TotalDays;
                }

                // This applies only when Until carries a time of day: the fetched window then
                // reaches past Until before the query runs.
                if (_totaleindatumOrig != 0)
                {
                    totaleindatum = message.Until.AddDays(message.NumberOfNights.Value);
                }

                {
                    // Sleeping places are re-read from the cache on each pass, and booked periods
                    // are fetched for the current window.
                    sleepplacesTask = Task.FromResult(await GetSleepplaces());
                    var boekingenBinnen = new GetBookedPeriodsRequest { From = startdatum, Until = totaleindatum };
                    currentBookingsDictTask = Task.FromResult(await _dispatcher.DispatchWithResultAsync(boekingenBinnen));

                    // Every task in this list, including the bookings task, was created with
                    // Task.FromResult after its await, so all of them are already complete here.
                    await await Task.WhenAny(Task.WhenAll(new Task[] { discountsTask, specialDiscountsTask, arrangementenTask, specialArrangementsTask, sleepplacesTask }.Where(t => t != null)), currentBookingsDictTask).WithActivityTimeout(300000, 120 * 1000);
                }

                // The booking table's rows arriving in the asked window and leaving inside the
                // fetched one, of the asked objects or groups (all when none) and stay length,
                // whose object has no booking or block overlapping the stay and whose sleeping
                // places (when it has any) seat the party.
                var objectIds = message.ObjectIds.Concat(message.ObjectId.HasValue ? new[] { message.ObjectId.Value } : new int[0]).ToList();
                // A null Group means no group filter. With neither object IDs nor groups, all
                // accommodations are searched.
                var groups = message.Group ?? new List<int>();
                var all = !objectIds.Any() && !groups.Any();
                var booked = await currentBookingsDictTask;
                // Missing party counts count as zero. With every count zero, every group passes
                // the count check and its assignment succeeds.
                var suited = GetSleepplacesSuitedForParty(sleepplacesTask.Result, message.Seniors ?? 0, message.Adults ?? 0, message.Youths ?? 0, message.Childs ?? 0, message.Babies ?? 0).ToList();
                // Datum is limited to Until and EindDatum to the current window end. A null
                // AccommodatieID compares as 0. A row is dropped when a booked period of its
                // object overlaps it, using half-open ends, so a booking that departs on the row's
                // arrival day does not block it. Objects with no sleeping places skip the party
                // check. Each row reports one available unit.
                result = (await _UnitOfWork.Boekingstabel.AsNoTracking().Where(b => b.IsDeleted == null && !b.Uitgeschakeld && b.Datum >= startdatum && b.Datum <= message.Until && b.EindDatum <= totaleindatum
                        && (!nights.HasValue || b.AantalNachten == nights) && (all || objectIds.Contains(b.AccommodatieID ?? 0) || groups.Contains(b.Accommodatie.ReserveringGroepID ?? 0)))
                        .Select(b => new { b, b.Accommodatie.ReserveringGroepID }).ToListAsync())
                    .Where(x => !booked.Any(p => p.ObjectId == x.b.AccommodatieID && p.Arrival < x.b.EindDatum && x.b.Datum < p.Departure)
                        && (suited.Contains(x.b.AccommodatieID ?? 0) || !sleepplacesTask.Result.Any(sp => sp.AccommodatieID == x.b.AccommodatieID)))
                    .Select(x => new BoekingsTabelWithCost
                    {
                        ID = x.b.ID, ParkID = x.b.ParkID, PrijsID = x.b.PrijsID, AccommodatieID = x.b.AccommodatieID, ArrangementID = x.b.ArrangementID, ReserveringsGroep = x.ReserveringGroepID,
                        Datum = x.b.Datum, EindDatum = x.b.EindDatum, AantalNachten = x.b.AantalNachten, MinimumAantalNachten = x.b.MinimumAantalNachten, MaxStay = x.b.MaxStay,
                        PrijsWaarde = x.b.PrijsWaarde, OriginalBasePrice = x.b.OriginalBasePrice, SingleStay = x.b.SingleStay, TripleStay = x.b.TripleStay, QuadStay = x.b.QuadStay,
                        ExtraPerson = x.b.ExtraPerson, ExtraChild = x.b.ExtraChild, ExtraBaby = x.b.ExtraBaby, ExtraSenior = x.b.ExtraSenior, NoDiscounts = x.b.NoDiscounts,
                        IsPrijsPerPersoon = x.b.IsPrijsPerPersoon, IsAankomstDag = x.b.IsAankomstDag, IsVertrekDag = x.b.IsVertrekDag, Beschikbaar = x.b.Beschikbaar, AmountAvailable = 1
                    }).ToList();

                // The Delay(100) entry again gives the wait below a minimum of 100 ms.
                List<Task> postFetchTask = new List<Task>() { Task.Delay(100) };


                // When a lookup task has not completed, it is replaced by a fresh read through the
                // cache. Special actions and arrangements are then picked from the general cached
                // lists by the requested IDs.
                if (specialDiscountsTask?.IsCompleted == false)
                {
                    specialDiscountsTask = Task.FromResult((await GetDiscounts()).Where(_ => message.Actions.Contains(_.ID)).ToList());
                    postFetchTask.Add(specialDiscountsTask);
                }

                if (specialArrangementsTask?.IsCompleted == false)
                {
                    specialArrangementsTask = Task.FromResult((await GetArrangements()).Where(_ => message.Arrangements.Contains(_.ID)).ToList());
                    postFetchTask.Add(specialArrangementsTask);
                }

                if (!discountsTask.IsCompleted)
                {
                    discountsTask = Task.FromResult(await GetDiscounts());
                    postFetchTask.Add(discountsTask);
                }

                if (arrangementenTask?.IsCompleted == false)
                {
                    arrangementenTask = Task.FromResult(await GetArrangements());
                    postFetchTask.Add(arrangementenTask);
                }

                try
                {
                    await Task.WhenAll(postFetchTask).WithActivityTimeout(300000, 10 * 1000);
                }
                catch (TimeoutException) { }
                catch (AggregateException ae)
                {
                    throw new Exception("AggregateError", ae);
                }
                catch (Exception) { }

                startdatum = message.From.Date;
                // The next pass's previous end is this value. The loop continues only while the
                // end moves, stays before the 13-month ceiling and fewer than 1000 rows were
                // found.
                totaleindatum = message.Until.AddDays(message.NumberOfNights.Value);

            } while (previousEndDate != totaleindatum && totaleindatum < eindatum && result.Count < 1000);
            // Returns the rows of the last pass, not the rows of all passes together.
            return result;
        }
    }
}
