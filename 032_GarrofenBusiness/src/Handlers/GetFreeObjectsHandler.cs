/*
 * Builds the list of bookable objects for a stay request by asking the dispatcher for free periods
 * over an arrival window that can shift by up to seven days, and turning each period into a
 * FreeObject with prices, costs and availability. Handle checks and clamps the request, and then
 * GetFreeObjectsNew picks one of two paths. With accommodation filters, it sends one free-period
 * request per filter and then checks each filter against bed capacity and pet rules to drop
 * unusable results. Without filters, it sends a single request with the top-level counts.
 * AddPeriods is shared by both paths and removes duplicates per object, or per group when
 * settings.BoekenPerGroep is on.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using Garrofen.Business.Interfaces;
using Garrofen.Shared.Interfaces;
using LinqKit;
using ServiceStack.Caching;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers;

public class GetFreeObjectsHandler : IHandleAsync<GetFreeObjectsRequest, List<FreeObject>>
{
    private readonly ILog _logger;
    private readonly IUnitOfWork _UnitOfWork;
    private readonly IDispatcher _Dispatcher;
    private readonly IActionController _actionController;
    private readonly ICacheClient _cacheClient;
    private readonly IProvideCurrentTime _provideCurrentTime;
    /// <summary>
    /// Supplies BabyCountIncluded for the baby count and DefaultRateplan, which is stamped on every
    /// result.
    /// </summary>
    private readonly InstellingenOnline settingsOnline;
    /// <summary>
    /// BoekenPerGroep decides whether results are keyed and deduplicated by group or by object.
    /// </summary>
    private readonly InstellingBase settings;

    public GetFreeObjectsHandler(IUnitOfWork unitOfWork, IDispatcher dispatcher, ISettingsController settingscontroller, IActionController actionController, ICacheClient cacheClient, IProvideCurrentTime provideCurrentTime)
    {
        // Both settings objects are read once here, so a change to the settings does not reach a
        // handler that already exists.
        settingsOnline = settingscontroller.GetSettingsOnline();
        settings = settingscontroller.GetSettings();
        _Dispatcher = dispatcher;
        _UnitOfWork = unitOfWork;
        _actionController = actionController;
        _provideCurrentTime = provideCurrentTime;
        _cacheClient = cacheClient;
        _logger = LogManager.GetLogger(GetType());
    }

    public async Task<List<FreeObject>> Handle(GetFreeObjectsRequest message)
    {
        var returnlist = new List<FreeObject>();

        // A negative window returns an empty list before any query runs; a null FlexibleDays
        // passes both checks and later gives an exact-date search.
        if (message.FlexibleDays < 0)
        {
            return returnlist;
        }

        if (message.FlexibleDays > 7)
        {
            message.FlexibleDays = 7;
        }

        // ObjectIds is passed as it is to the dispatcher on the path without filters, so it is
        // replaced with an empty list rather than sent as null.
        if (message.ObjectIds == null)
        {
            message.ObjectIds = new List<int>();
        }

        var result = await GetFreeObjectsNew(message);

        return result;
    }

    /// <summary>
    /// Starts from PrijsWaarde and adds the value of each action entry, e.g. 200 with actions of 15
    /// and 10 gives 225; no arrangement discount is applied.
    /// </summary>
    private static decimal GetPriceWithoutDiscount(Boekingstabel item)
    {
        var price = item.PrijsWaarde;

        if (item.Actions != null)
        {
            foreach (var actionCost in item.Actions)
            {
                price += actionCost.Value;
            }
        }
        return price;
    }

    /// <summary>
    /// Takes KortingHuur as a percentage off PrijsWaarde, e.g. 200 with KortingHuur 10 gives 200 -
    /// (2 × 10) = 180; actions are not added.
    /// </summary>
    private static decimal GetPriceWithArrangementDiscount(Boekingstabel item)
    {
        var price = item.PrijsWaarde;

        if (item.Arrangement != null)
        {
            if (item.Arrangement.KortingHuur != 0)
            {
                price = price - ((price / 100) * item.Arrangement.KortingHuur);
            }
        }


        return price;
    }

    private async Task<List<FreeObject>> GetFreeObjectsNew(GetFreeObjectsRequest message)
    {
        _logger.Info("GetFreeObjectsHandler", message);

        var today = _provideCurrentTime.Now.Date;

        var result = new List<FreeObject>();

        // An arrival before today returns an empty list; the comparison is against the date part
        // of the current time.
        if (message.Arrival < today)
        {
            return result;
        }

        // The window runs FlexibleDays either side of the arrival, e.g. arrival on the 10th with 3
        // days gives the 7th to the 13th; with 0 or null it is just the arrival date.
        var lowest = message.FlexibleDays > 0 ? message.Arrival.Date.AddDays(message.FlexibleDays.Value * -1) : message.Arrival.Date;
        var highest = message.FlexibleDays > 0 ? message.Arrival.Date.AddDays(message.FlexibleDays.Value) : message.Arrival.Date;

        // Only the lower edge is clamped to today, so a flexible search never starts in the past.
        if (lowest < today)
        {
            lowest = today;
        }

        // The number of nights is whole days between the arrival and departure dates, e.g. the
        // 10th to the 14th gives 4; it stays fixed while the start date moves.
        var numberOfNights = (message.Departure.Date - message.Arrival.Date).Days;

        List<BoekingsTabelWithCost> freeperiods = null;

        if (message.Accomodations != null && message.Accomodations.Count > 0)
        {
            foreach (var stayfilter in message.Accomodations)
            {
                // Each filter gets its own request limited to its group or object and its own
                // guest counts; ForceBookingPriceTable is set to true for these requests.
                var freeperiodsstay = await _Dispatcher.DispatchWithResultAsync(new GetFreePeriodsMelrevanRequest
                {
                    Actions = message.Actions,
                    Adults = stayfilter.NumberOfAdults,
                    Babies = stayfilter.NumberOfBabies,
                    Childs = stayfilter.NumberOfChilds,
                    Youths = stayfilter.NumberOfYouths,
                    From = lowest,
                    ForceBookingPriceTable = true,
                    NumberOfPersons = stayfilter.NumberOfPersons,
                    NumberOfPets = stayfilter.NumberOfPets,
                    Seniors = stayfilter.NumberOfSeniors,
                    Until = highest,
                    Arrangements = message.Arrangements,
                    Group = stayfilter.GroupId == null ? [] : [stayfilter.GroupId.Value],
                    NumberOfNights = numberOfNights,
                    ObjectIds = stayfilter.ObjectId == null ? [] : [stayfilter.ObjectId.Value],
                    Rateplan = message.Rateplan,
                    PlatformKey = message.Platformkey
                });

                freeperiods = freeperiodsstay;

                // Periods that start on the requested arrival date are added first, and AddPeriods
                // keeps only the first period per object or group, so an exact-date match wins
                // over a shifted one.
                AddPeriods(result, freeperiods.Where(r => r.Datum.Date == message.Arrival.Date).ToList());
                AddPeriods(result, freeperiods.Where(r => r.Datum.Date != message.Arrival.Date).ToList());
            }

            // Loads the capacity data of every accommodation that is available online, so the
            // matching loop below runs in memory.
            var beds = await _UnitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null && a.OnlineBeschikbaar == true).Select(a => new { a.ID, a.ReserveringGroepID, a.MinAantalPersonen, a.Slaapplaatsen, a.AantalHuisdieren, a.HuisdierenToegestaan, a.BabyCountWithoutBed }).ToListAsync();

            foreach (var stayfilter in message.Accomodations)
            {
                var isBalanced = false;
                // An explicit NumberOfPersons wins; otherwise children, youths, adults and seniors
                // are summed, and babies are not counted.
                var personen = stayfilter.NumberOfPersons ?? ((stayfilter.NumberOfChilds ?? 0) + (stayfilter.NumberOfYouths ?? 0) + (stayfilter.NumberOfAdults ?? 0) + (stayfilter.NumberOfSeniors ?? 0));

                // Babies above the included count still need a place, e.g. 3 babies with 1
                // included leaves 2.
                var babysNotAssigned = Math.Max(0, (stayfilter.NumberOfBabies ?? 0) - (settingsOnline.BabyCountIncluded ?? 0));

                int huisdieren = stayfilter.NumberOfPets ?? 0;

                foreach (var stay in result)
                {
                    // AmountAvailableInternal holds the working count for the matching pass and
                    // starts from the stay's AmountAvailable.
                    stay.AmountAvailableInternal = stay.AmountAvailable;
                    if (stay.AmountAvailableInternal > 0)
                    {
                        if (stay.ObjectId == stayfilter.ObjectId || (stay.GroupId == stayfilter.GroupId || stayfilter.ObjectId == stayfilter.GroupId))
                        {
                            // The bed data is found by group ID when booking per group, with a
                            // null ReserveringGroepID compared as 0, and otherwise by object ID.
                            var bed = beds.FirstOrDefault(a => (settings.BoekenPerGroep ? a.ReserveringGroepID ?? 0 : a.ID) == (settings.BoekenPerGroep ? stay.GroupId : stay.ObjectId));

                            if (bed != null)
                            {
                                if (personen > 0)
                                {
                                    // Babies that the bed cannot take without a bed are added to
                                    // the person count, e.g. 4 persons with 2 unassigned babies
                                    // and BabyCountWithoutBed 1 gives 5. A stay is skipped if 5 is
                                    // below MinAantalPersonen or above Slaapplaatsen.
                                    if (bed.MinAantalPersonen > (personen + ((babysNotAssigned - (bed.BabyCountWithoutBed ?? 0)) <= 0 ? 0 : babysNotAssigned - (bed.BabyCountWithoutBed ?? 0))))
                                    {
                                        continue;
                                    }

                                    if (bed.Slaapplaatsen < (personen + ((babysNotAssigned - (bed.BabyCountWithoutBed ?? 0)) <= 0 ? 0 : babysNotAssigned - (bed.BabyCountWithoutBed ?? 0))))
                                    {
                                        continue;
                                    }
                                }

                                // Pets only rule a stay out when the filter asks for some: the
                                // stay must allow pets and hold at least that many.
                                if (huisdieren > 0)
                                {
                                    if ((bed.HuisdierenToegestaan == false))
                                    {
                                        continue;
                                    }

                                    if (bed.AantalHuisdieren < huisdieren)
                                    {
                                        continue;
                                    }
                                }

                                // The first stay that fits takes one unit and ends the search for
                                // this filter.
                                stay.AmountAvailableInternal -= 1;
                                isBalanced = true;
                                break;
                            }
                        }
                    }
                }

                // When no stay fits a filter, every stay is set to -1, the value that the
                // RemoveAll below removes.
                if (!isBalanced)
                {
                    foreach (var stay in result)
                    {
                        stay.AmountAvailableInternal = -1;
                    }
                }
            }

            result.RemoveAll(r => r.AmountAvailableInternal < 0);
        }
        else
        {
            // A single request with the top-level counts; unlike the requests per filter, it does
            // not set ForceBookingPriceTable or PlatformKey.
            var freeperiodsstay = await _Dispatcher.DispatchWithResultAsync(new GetFreePeriodsMelrevanRequest
            {
                Actions = message.Actions,
                Adults = message.Adults,
                Babies = message.Babies,
                Childs = message.Childs,
                Youths = message.Youths,
                From = lowest,
                NumberOfPersons = message.NumberOfPersons,
                NumberOfPets = message.NumberOfPets,
                Seniors = message.Seniors,
                Until = highest,
                Arrangements = message.Arrangements,
                Group = message.Group,
                NumberOfNights = numberOfNights,
                ObjectIds = message.ObjectIds,
                Rateplan = message.Rateplan
            });

            freeperiods = freeperiodsstay;

            AddPeriods(result, freeperiods.Where(r => r.Datum.Date == message.Arrival.Date).ToList());
            AddPeriods(result, freeperiods.Where(r => r.Datum.Date != message.Arrival.Date).ToList());
        }

        // Distinct compares entries with FreeObject's own equality.
        return result.Distinct().ToList();
    }

    private void AddPeriods(List<FreeObject> result, List<BoekingsTabelWithCost> freeperiods)
    {
        var isMultiple = settings.BoekenPerGroep;

        var masterids = new Dictionary<int, int>();

        if (isMultiple)
        {
            // The map from accommodation to master is cached per database name for 15 minutes, so
            // the two grouped queries below run only when the cache has no entry.
            masterids = this._cacheClient.Get<Dictionary<int, int>>("masterids" + this._UnitOfWork.DatabaseName);

            if (masterids == null)
            {
                // In each group, the master is the accommodation with IsMaster first and then the
                // lowest ID, e.g. IDs 5 and 7 where 7 is master gives 7, and with no master gives
                // 5.
                var masters = this._UnitOfWork.Accommodatie.AsNoTracking().Where(a => a.ReserveringGroepID != null && a.IsDeleted == null && a.OnlineBeschikbaar == true && a.OnlineBoekenTotEnMet == null).GroupBy(a => a.ReserveringGroepID).Select(g => g.OrderByDescending(o => o.IsMaster).ThenBy(o => o.ID).FirstOrDefault()).Select(m => new { ReserveringGroepID = m.ReserveringGroepID, ID = m.ID });

                var validaccommodations = this._UnitOfWork.Accommodatie.AsNoTracking().Where(a => a.ReserveringGroepID != null && a.IsDeleted == null && a.OnlineBeschikbaar == true && a.OnlineBoekenTotEnMet == null).Select(a => new { ID = a.ID, Master = masters.Where(m => m.ReserveringGroepID == a.ReserveringGroepID).Select(m => m.ID).FirstOrDefault() });


                // Each bookable grouped accommodation maps to its group's master ID.
                masterids = validaccommodations.ToDictionary(d => d.ID, d => d.Master);

                this._cacheClient.Add("masterids" + this._UnitOfWork.DatabaseName, masterids, DateTime.UtcNow.AddMinutes(15));
            }
        }

        foreach (var item in freeperiods)
        {

            if (isMultiple)
            {
                // A group or object that already has an entry is skipped, so each keeps only its
                // first period, also across repeated calls for several filters.
                if (result.Any(r => r.GroupId == item.ReserveringsGroep))
                {
                    continue;
                }
            }
            else
            {
                if (result.Any(r => r.ObjectId == item.AccommodatieID.Value))
                {
                    continue;
                }
            }


            // In group mode the accommodation is shown as its group's master when the map has it;
            // an ArrangementID of 0 becomes null, and the rate plan comes from settings rather
            // than from the request.
            var stay = new FreeObject
            {
                Arrival = item.Datum,
                Departure = item.EindDatum,
                Price = GetPriceWithArrangementDiscount(item),
                PriceBeforeDiscount = GetPriceWithoutDiscount(item),
                ObjectId = isMultiple && item.AccommodatieID != null && masterids.ContainsKey(item.AccommodatieID.Value) ? masterids[item.AccommodatieID.Value] : item.AccommodatieID.Value,
                GroupId = item.ReserveringsGroep,
                ExtraCosts = item.TotalCostPrice,
                ActionId = item.Action == null ? null : (int?)item.Action.ID,
                ActionIds = item.Actions?.Select(a => a.Key).ToList(),
                AmountAvailable = item.AmountAvailable,
                ArrangementId = item.ArrangementID == 0 ? null : (int?)item.ArrangementID,
                RateplanId = settingsOnline.DefaultRateplan,
                ParkApiKey = item.ParkApiKey,
                ParkLogo = item.ParkLogo,
                ParkID = item.ParkID
            };

            // Every cost line of the period is copied into the specification together with its
            // arrangement flag.
            foreach (var costnumber in item.Costs)
            {
                stay.CostsSpecification.Add(new CostSpecification() { Id = costnumber.CostId, Price = costnumber.Price, IsArrangement = costnumber.IsArrangement });
            }

            result.Add(stay);
        }
    }
}
