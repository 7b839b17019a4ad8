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
        /// True when any of the given objects has datum in its departure set. Null IDs and objects
        /// with no entry are skipped.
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
            // GetValueOrDefault gives default(DateTime) when the table has no rows or no change
            // dates.
            var lastModified = (await _UnitOfWork.Actie.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync()).GetValueOrDefault();
            // The key includes the unit-of-work hash, so each Hash value has its own cache entry.
            var cacheKey = $"_freeperiodsdiscounts_{_UnitOfWork.Hash}";
            return await _CacheClient.GetOrAddWithDateChangedAsync(cacheKey, async (s, c) =>
            {
                var discounts = await this._actionController.GetCurrentDiscountsAsync(null, null, _timeprovider.UtcNow);
                return discounts;
            }, lastModified);
        }
        /// <summary>
        /// Active actions whose Van/Tot window contains today, with related data loaded. A missing
        /// bound counts as open.
        /// </summary>
        private async Task<List<Actie>> GetActions()
        {
            var dateTimeNow = _timeprovider.Now.Date;
            var lastModified = (await _UnitOfWork.Actie.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync()).GetValueOrDefault();
            var cacheKey = $"_freeperiodsActions_{_UnitOfWork.Hash}";
            return await _CacheClient.GetOrAddWithDateChangedAsync(cacheKey, async (s, c) =>
            {
                return await this._UnitOfWork.Actie.FindAll(_ =>
                    (!_.Van.HasValue || _.Van.Value.Date <= dateTimeNow) && 
                    (!_.Tot.HasValue || _.Tot.Value.Date >= dateTimeNow) &&
                    _.Actief)
                        .Include(_ => _.ActieKosten)
                        .Include(_ => _.ActieAccommodaties)
                        .Include(_ => _.ActieArrangementGroepen)
                        .Include(_ => _.ActieArrangementGroepen.Select(__ => __.ActieArrangementGroepRegels))
                    .Include(_ => _.ActieObjecten)
                    .Include(_ => _.ActiePeriodes)
                    .ToListAsync();
            }, lastModified);
        }

        /// <summary>
        /// Extra costs that are active, have at least one object expiring today or later, and are
        /// available today.
        /// </summary>
        private async Task<List<ExtraKosten>> GetAllCosts()
        {
            var dateTimeNow = _timeprovider.Now.Date;
            var lastModified = (await _UnitOfWork.ExtraKosten.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync()).GetValueOrDefault();
            var cacheKey = $"_freeperiodsCost_20230712_{_UnitOfWork.Hash}";
            return await _CacheClient.GetOrAddWithDateChangedAsync(cacheKey, async (s, c) =>
            {
                var items = await this._UnitOfWork.ExtraKosten.FindAll(_ =>
                        _.Actief && _.ExtraKostenObjecten.Any() && _.ExtraKostenObjecten.Any(o => o.Vervaldatum >= dateTimeNow) && 
                        (!_.BeschikbaarVanaf.HasValue || _.BeschikbaarVanaf.Value.Date <= dateTimeNow) && 
                        (!_.BeschikbaarTot.HasValue || _.BeschikbaarTot.Value.Date >= dateTimeNow))
                        .Include(_ => _.ExtraKostenObjecten).ToListAsync();

                return items;
            }, lastModified);
        }
        /// <summary>
        /// Narrows the cached cost list to costs that can be booked online and are always added.
        /// </summary>
        private async Task<List<ExtraKosten>> GetCosts()
        {
            var items = await GetAllCosts();
            return items.Where(k => k.OnlineTeBoeken && k.AltijdToevoegen).ToList();
        }


        /// <summary>
        /// Non-deleted arrangements available today, read without change tracking.
        /// </summary>
        private async Task<List<Arrangement>> GetArrangements()
        {
            var dateTimeNow = _timeprovider.Now.Date;
            var lastModified = (await _UnitOfWork.Arrangement.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync()).GetValueOrDefault();
            var cacheKey = $"_freeperiodsArrangements_{_UnitOfWork.Hash}";
            return await _CacheClient.GetOrAddWithDateChangedAsync(cacheKey, async (s, c) =>
            {
                return await this._UnitOfWork.Arrangement.FindAll(_ =>
                        !_.Verwijderd &&
                        (!_.BeschikbaarVanaf.HasValue || _.BeschikbaarVanaf.Value.Date <= dateTimeNow) && (!_.BeschikbaarTot.HasValue || _.BeschikbaarTot.Value.Date >= dateTimeNow))
                        .AsNoTracking()
                        .Include(_ => _.ArrangementGroepen.Select(__ => __.ArrangementGroepRegels))
                        .Include(_ => _.Beschikbaarheiden.Select(__ => __.ArrangementBeschikbaarheidLijsten))
                        .Include(_ => _.ArrangementObjecten)
                        .ToListAsync();
            }, lastModified);
        }

        /// <summary>
        /// Projects only the flags the party check needs, for accommodations with at least one
        /// availability window covering today.
        /// </summary>
        private async Task<List<SleepPlaceWithBabyCountWithoutBed>> GetSleepplaces()
        {
            var dateTimeNow = _timeprovider.Now.Date;
            var lastModified = (await _UnitOfWork.Accommodatie.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync()).GetValueOrDefault();
            var cacheKey = $"_freeperiodsSleepplaces_{_UnitOfWork.Hash}";
            return await _CacheClient.GetOrAddWithDateChangedAsync(cacheKey, async (s, c) =>
            {
                var accommodaties = await this._UnitOfWork.Accommodatie.FindAll().Where(_ => _.Beschikbaarheiden.Any(__ => (!__.BeschikbaarVanaf.HasValue || __.BeschikbaarVanaf.Value.Date <= dateTimeNow) && (!__.BeschikbaarTot.HasValue || __.BeschikbaarTot.Value.Date >= dateTimeNow)))
                    .Select(_ =>
                        new SleepPlaceWithBabyCountWithoutBed
                        {
                            AccommodatieID = _.AccommodatieID,
                            ID = _.ID,
                            BabyCountWithoutBed = _.BabyCountWithoutBed,
                            SuitedForBaby = _.SuitedForBaby,
                            SuitedForAdult = _.SuitedForAdult,
                            SuitedForChild = _.SuitedForChild,
                            SuitedForSenior = _.SuitedForSenior,
                            SuitedForYouth = _.SuitedForYouth
                        })
                .ToListAsync();

                return accommodaties;
            }, lastModified);
        }

        /// <summary>
        /// Only requests with ObjectGuids are cached. The key holds every search input, so
        /// different parties or special IDs never share an entry.
        /// </summary>
        public async Task<List<BoekingsTabelWithCost>> HandleNew(GetFreePeriodsMelrevanRequest message)
        {
            var lastModified = (await _UnitOfWork.Boekingen.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync()).GetValueOrDefault();
            string cacheKey = null;
            if (!String.IsNullOrEmpty(message.ObjectGuids))
                cacheKey = $"_FreePeriodsSearch_{_UnitOfWork.Hash}_{message.StartDate:yyyyMMdd}_{message.EndDate:yyyyMMdd}_{message.ObjectGuids}_{message.Seniors}_{message.Adults}_{message.Youths}_{message.Children}_{message.Babies}_{message.SeparateBedrooms}_{message.SpecialDiscountId ?? -1}_{message.SpecialArrangementId ?? -1}";
            else
                return await Handle(message);

            Task<DateTime?> lastModifiedActions = null;
            Task<DateTime?> lastModifiedExtraKosten = null;
            Task<DateTime?> lastModifiedDiscounts = null;
            Task<DateTime?> lastModifiedArrangeennts = null;
            Task<DateTime?> lastModifiedAccommodaties = null;
            
            lastModifiedActions = _UnitOfWork.Actie.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync();
            lastModifiedExtraKosten = _UnitOfWork.ExtraKosten.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync();
            lastModifiedDiscounts = _UnitOfWork.Actie.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync();
            lastModifiedArrangeennts = _UnitOfWork.Arrangement.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync();
            lastModifiedAccommodaties = _UnitOfWork.Accommodatie.FindAll().Select(m => m.DatumtijdLaatstGewijzigd).OrderByDescending(m => m).FirstOrDefaultAsync();
            await Task.WhenAll(lastModifiedActions, lastModifiedExtraKosten, lastModifiedDiscounts, lastModifiedArrangeennts, lastModifiedAccommodaties);
            // The entry is refreshed when the newest change in bookings, actions, extra costs,
            // arrangements or accommodations moves. Max skips null dates, and all-null gives
            // default(DateTime).
            lastModified = new[] { lastModified, lastModifiedActions.Result, lastModifiedExtraKosten.Result, lastModifiedDiscounts.Result, lastModifiedArrangeennts.Result, lastModifiedAccommodaties.Result }.Max().GetValueOrDefault();

            return await _CacheClient.GetOrAddWithDateChangedAsync(cacheKey, async (s, c) =>
            {
                var result = await Handle(message);
                return result.ToList();
            }, lastModified);
        }

        /// <summary>
        /// Returns the IDs of accommodations whose places can seat the whole party, filled in the
        /// order seniors, adults, youths, children, babies.
        /// </summary>
        private IEnumerable<int> GetSleepplacesSuitedForParty(IEnumerable<SleepPlaceWithBabyCountWithoutBed> sleepplaces, int seniors, int adults, int youths, int childs, int babies)
        {
            var result = new List<int>();
            // Prefilter each accommodation on bed counts alone. Babies may use beds marked for
            // babies plus the largest BabyCountWithoutBed in the group. For example, 2 baby beds
            // and BabyCountWithoutBed 1 admit up to 3 babies. Groups that pass are then checked
            // bed by bed below.
            var sleepPlaceWithBool = sleepplaces.GroupBy(a => a.AccommodatieID).Where(g => (g.Max(c=>(c.BabyCountWithoutBed.HasValue ? c.BabyCountWithoutBed : 0))+g.Count(c => c.SuitedForBaby)) >= babies && g.Count(c => c.SuitedForChild) >= childs && g.Count(c => c.SuitedForAdult) >= adults && g.Count(c => c.SuitedForYouth) >= youths && g.Count(c => c.SuitedForSenior) >= seniors).ToDictionary(k => k.Key, v => v.ToList());
            var usedIdsPerAccommodatie = new HashSet<int>();

            int lowestInt = Int32.MaxValue;
            int lowestId = 0;

            foreach (var kvp in sleepPlaceWithBool)
            {
                int accommodatieId = kvp.Key;
                var sleepPlaces = kvp.Value;
                bool suited = true;

                usedIdsPerAccommodatie.Clear();

                // Babies without a bed are modelled as baby-only places. They are added to the
                // per-group list that ToList created, so the input sequence is not extended.
                var babiesWithoutBed = sleepPlaces.FirstOrDefault()?.BabyCountWithoutBed ?? 0;
                for (int i = 0; i < babiesWithoutBed; i++)
                {
                    // IDs count down from Int32.MaxValue, so 2 such babies get 2147483647 and
                    // 2147483646. They are positive, so the lowestId <= 0 check below accepts
                    // them.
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

                // Each person takes the place suited to the fewest categories, which keeps
                // versatile places for later groups. For a senior, a senior-only place (count 1)
                // beats a senior-and-adult place (count 2). On a tie the first place found wins,
                // because the comparison is strict.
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
                    // lowestId stays 0 when no place qualifies. A place with ID 0 or below is
                    // therefore also treated as not found, and the accommodation is rejected.
                    if (lowestId <= 0) { suited = false; break; }
                    usedIdsPerAccommodatie.Add(lowestId);
                }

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
                if (suited)
                    result.Add(accommodatieId);
            }
            return result;
        }
        

        /// <summary>
        /// Counts how many of the suitability flags are set. Used above as a measure of how
        /// flexible a place is.
        /// </summary>
        private static int CountTrue(params bool[] args)
        {
            return args.Count(t => t);
        }

        public async Task<List<BoekingsTabelWithCost>> Handle(GetFreePeriodsMelrevanRequest message)
        {
            // The search horizon eindatum is pushed to 13 months after the requested end date.
            var startdatum = message.StartDate.Date;
            var totaleindatum = message.EndDate.Date;
            var eindatum = message.EndDate.Date;
            if (eindatum < totaleindatum.AddMonths(13))
            {
                eindatum = totaleindatum.AddMonths(13);
            }
            else if(Math.Floor(totaleindatum.Subtract(startdatum).TotalDays) < 14)
            {
                eindatum = eindatum.AddDays(21);
            }
            

            // The 100 ms delay keeps the list non-empty, so the WhenAll below always waits at
            // least that long.
            List<Task> prefetchTasks = new List<Task>() { Task.Delay(100) };


            Task<List<Actie>> discountsTask = null;
            Task<List<Actie>> specialDiscountsTask = null;
            Task<List<SleepPlaceWithBabyCountWithoutBed>> sleepplacesTask = null;
            Task<Dictionary<int, BoekingsTabel>> currentBookingsDictTask = null;
            Task<AccoBeschikbaarheidResult> accoBeschikbaarheidTask = null;
            Task<List<Arrangement>> arrangementenTask = null;
            Task<List<Arrangement>> specialArrangementsTask = null;

            // The minimum stay is resolved in order: request value, then the
            // "FreePeriodsSearchStaySettings" setting, then the special discount, then 2.
            if (!message.MinDaysToStay.HasValue || message.MinDaysToStay.Value <= 0)
            {
                message.MinDaysToStay = await _settingsController.IntSettingGetValueAsync("FreePeriodsSearchStaySettings");
            }

            if ((!message.MinDaysToStay.HasValue || message.MinDaysToStay.Value <= 0) && message.SpecialDiscountId.HasValue)
            {
                using (var dateUnitOfWork = _UnitOfWork.NewDateUnitOfWork(startdatum, totaleindatum))
                {
                    Actie sd = await dateUnitOfWork.Actie.FindAll(_ => _.ID == message.SpecialDiscountId)
                        .Include(_ => _.ActieKosten)
                        .Include(_ => _.ActieAccommodaties)
                        .Include(_ => _.ActieArrangementGroepen)
                        .Include(_ => _.ActieArrangementGroepen.Select(__ => __.ActieArrangementGroepRegels))
                        .Include(_ => _.ActieObjecten)
                        .Include(_ => _.ActiePeriodes).FirstOrDefaultAsync();

                    if (sd != null)
                    {
                        var verreMessage = new GetBoekingenVerreRequest(startdatum, totaleindatum);
                        var boekingenVerre = (await _dispatcher.DispatchAsync(verreMessage)).ToList().AsParallel().AsOrdered();
                        // Bookings are grouped by arrival date and counted. The count is used only
                        // when exactly one arrival date exists.
                        var dagen = boekingenVerre.SelectMany(_ => _.Value).Where(_ => _.DatumTot >= startdatum).GroupBy(d => d.DatumVan).Select(_ => _.Count()).ToList();
                        if (dagen.Count == 1)
                            message.MinDaysToStay = dagen.First();
                    }
                }
            }

            if (!message.MinDaysToStay.HasValue || message.MinDaysToStay.Value <= 0)
            {
                message.MinDaysToStay = 2;
            }

            // Runs the cached lookup on a pool thread, which blocks until it completes.
            discountsTask = Task.Factory.StartNew<List<Actie>>(() => GetDiscounts().Result);
            prefetchTasks.Add(discountsTask);

            sleepplacesTask = Task.Factory.StartNew<List<SleepPlaceWithBabyCountWithoutBed>>(() => GetSleepplaces().Result);
            prefetchTasks.Add(sleepplacesTask);

            // Only the first availability row is read. Its MaxBoekingsduurInDagen reshapes the
            // minimum stay below.
            accoBeschikbaarheidTask = _UnitOfWork.AccoBeschikbaarheid.FindAll().FirstOrDefaultAsync();

            if (message.SpecialDiscountId.HasValue)
            {
                using (var dateUnitOfWork = _UnitOfWork.NewDateUnitOfWork(startdatum, totaleindatum))
                {
                    specialDiscountsTask = dateUnitOfWork.Actie.FindAll(_ => _.ID == message.SpecialDiscountId)
                        .Include(_ => _.ActieKosten)
                        .Include(_ => _.ActieAccommodaties)
                        .Include(_ => _.ActieArrangementGroepen)
                        .Include(_ => _.ActieArrangementGroepen.Select(__ => __.ActieArrangementGroepRegels))
                        .Include(_ => _.ActieObjecten)
                        .Include(_ => _.ActiePeriodes).ToListAsync();
                    prefetchTasks.Add(specialDiscountsTask);

                    arrangementenTask = Task.Factory.StartNew<List<Arrangement>>(() => GetArrangements().Result);
                    prefetchTasks.Add(arrangementenTask);

                    if (message.SpecialArrangementId.HasValue)
                    {
                        specialArrangementsTask = dateUnitOfWork.Arrangement.FindAll(_ => _.ID == message.SpecialArrangementId)
                            .AsNoTracking()
                            .Include(_ => _.ArrangementGroepen.Select(__ => __.ArrangementGroepRegels))
                            .Include(_ => _.Beschikbaarheiden.Select(__ => __.ArrangementBeschikbaarheidLijsten))
                            .Include(_ => _.ArrangementObjecten)
                            .ToListAsync();

                        prefetchTasks.Add(specialArrangementsTask);
                    }
                }
            }

            var result = new List<BoekingsTabelWithCost>();

            try
            {
                // A timeout or any exception other than AggregateException is swallowed. Prefetch
                // tasks may therefore still be running after this point.
                await Task.WhenAll(prefetchTasks).WithActivityTimeout(60*5000, 10 * 1000);
            }
            catch (TimeoutException) { }
            catch (AggregateException ae)
            {
                throw new Exception("AggregateError", ae);
            }
            catch (Exception) { }

            

            // Doubles the maximum booking length while twice the current value stays below the
            // minimum stay. Doubling stops once the value passes 92. For example, max 7 and
            // minimum 30 go 7 to 14 to 28, and 28 becomes the minimum stay.
            if (accoBeschikbaarheidTask.Result != null && accoBeschikbaarheidTask.Result.MaxBoekingsduurInDagen.HasValue && accoBeschikbaarheidTask.Result.MaxBoekingsduurInDagen.Value > 1)
            {
                int? maxBoekingsduurInDagen = accoBeschikbaarheidTask.Result.MaxBoekingsduurInDagen.Value;
                while (maxBoekingsduurInDagen * 2 < message.MinDaysToStay && maxBoekingsduurInDagen <= 92) {
                    maxBoekingsduurInDagen *= 2;
                }
                message.MinDaysToStay = maxBoekingsduurInDagen;
            }

            // Non-zero only when EndDate has a time part, because totaleindatum is its midnight.
            // Only then is the end moved forward inside the loop.
            int _totaleindatumOrig = totaleindatum.CompareTo(message.EndDate);
            DateTime previousEndDate = totaleindatum;
			
            do
            {
                previousEndDate = totaleindatum;

                // Widens the step from the current end. For example, with the end at EndDate and a
                // minimum of 2, 2 * 2 days is not before EndDate, so the minimum becomes 4.
                if (totaleindatum.AddDays(message.MinDaysToStay.Value).Subtract(message.EndDate) > new TimeSpan(5000, 0, 0, 0))
                {
                    message.MinDaysToStay = 5000;
                    if (totaleindatum.AddDays(message.MinDaysToStay.Value).Subtract(message.EndDate) > new TimeSpan(1968, 0, 0, 0))
                    {
                        message.MinDaysToStay = 1968;
                    }
                    else if (totaleindatum.AddDays(message.MinDaysToStay.Value).Subtract(message.EndDate) <= new TimeSpan(0, 0, 0, 0))
                    {
                        message.MinDaysToStay = (int)message.EndDate.Subtract(message.StartDate).TotalDays;
                    }
                    else
                    {
                        message.MinDaysToStay = (int)message.EndDate.Subtract(message.StartDate).TotalDays;
                    }
                }
                else if (totaleindatum.AddDays(2 * message.MinDaysToStay.Value).Subtract(message.EndDate) >= new TimeSpan(0, 0, 0, 0))
                {
                    message.MinDaysToStay *= 2;
                }
                else if (totaleindatum.AddDays(message.MinDaysToStay.Value * 3).Subtract(message.EndDate) >= new TimeSpan(0, 0, 0, 0))
                {
                    message.MinDaysToStay *= 3;
                }
                else if (totaleindatum.AddDays(message.MinDaysToStay.Value).Subtract(message.EndDate) > new TimeSpan(100, 0, 0, 0))
                {
                    message.MinDaysToStay = 100;
                }
                else if (totaleindatum.AddDays(message.MinDaysToStay.Value).Subtract(message.EndDate) < new TimeSpan(0, 0, 0, 0))
                {
                    message.MinDaysToStay = (int)message.EndDate.Subtract(message.StartDate).TotalDays;
                }
                else
                {
                    message.MinDaysToStay = (int)totaleindatum.AddDays(message.MinDaysToStay.Value).Subtract(message.EndDate).TotalDays;
                }

                if (_totaleindatumOrig != 0)
                {
                    totaleindatum = message.EndDate.AddDays(message.MinDaysToStay.Value);
                }

                // Bookings are read for the current startdatum to totaleindatum window.
                using (var dateUnitOfWork = _UnitOfWork.NewDateUnitOfWork(startdatum, totaleindatum))
                {
                    sleepplacesTask = Task.Factory.StartNew<List<SleepPlaceWithBabyCountWithoutBed>>(() => GetSleepplaces().Result);
                    var boekingenBinnen = new GetBoekingenBinnenRequest(startdatum, totaleindatum, message.ObjectGuids, CacheStableYears: true);
                    currentBookingsDictTask = _dispatcher.DispatchAsync(boekingenBinnen);

                    // Continues when either the prefetch group or the bookings finish first. The
                    // second await rethrows the failure of whichever task completed.
                    await await Task.WhenAny(Task.WhenAll(discountsTask, specialDiscountsTask, arrangementenTask, specialArrangementsTask, sleepplacesTask), currentBookingsDictTask).WithActivityTimeout(300000, 120 * 1000);
                }

                List<Task> postFetchTask = new List<Task>() { Task.Delay(100) };


                // Lookups still unfinished are restarted from the cached lists. The special ones
                // are then filtered to the requested ID.
                if (!specialDiscountsTask.IsCompleted)
                {
                    specialDiscountsTask = Task.Factory.StartNew(() => { var d = GetDiscounts().Result.Where(_ => _.ID == message.SpecialDiscountId).ToList(); return d; });
                    postFetchTask.Add(specialDiscountsTask);
                }

                if(!specialDiscountsTask.IsCompleted)
                {
                    specialArrangementsTask = Task.Factory.StartNew(() => { var d = GetArrangements().Result.Where(_ => _.ID == message.SpecialArrangementId).ToList(); return d; });
                    postFetchTask.Add(specialArrangementsTask);
                }

                if (!discountsTask.IsCompleted)
                {
                    discountsTask = Task.Factory.StartNew<List<Actie>>(() => GetDiscounts().Result);
                    postFetchTask.Add(discountsTask);
                }

                if (!arrangementenTask.IsCompleted)
                {
                    arrangementenTask = Task.Factory.StartNew<List<Arrangement>>(() => GetArrangements().Result);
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

                // The window restarts from the requested start, and the end moves to EndDate plus
                // the widened minimum stay.
                startdatum = message.StartDate.Date;
                totaleindatum = message.EndDate.AddDays(message.MinDaysToStay.Value);

            } while (previousEndDate != totaleindatum && totaleindatum < eindatum && result.Count < 1000);
            return result;
        }
    }
}
