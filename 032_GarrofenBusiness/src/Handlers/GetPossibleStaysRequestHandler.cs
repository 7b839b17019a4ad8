/*
 * Finds the arrival dates, and for each the departure dates, that can still be booked online, and
 * returns them as a list of PossibleStay. Handle builds one IQueryable over BookingPrice rows. It
 * starts from a lead-time cutoff and narrows the query by platform key, groups, accommodations,
 * guest makeup, arrangements, actions and stay length. It then reads the distinct
 * arrival/departure pairs and groups them by arrival date. When the request lists accommodations
 * with guest counts, an in-memory pass tries to place every requested accommodation on each
 * departure, using up AmountAvailable, and drops departures where any one of them cannot be
 * placed.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Helpers.MoreLinq;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using ServiceStack;
using ServiceStack.Logging;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Entity;
using System.Data.Entity.SqlServer;
using System.Linq;
using System.Threading.Tasks;

namespace Garrofen.Business.Handlers
{
    public class GetPossibleStaysRequestHandler : IHandleAsync<GetPossibleStaysRequest, List<PossibleStay>>
    {
        private readonly ILog _logger;

        private readonly IUnitOfWork _UnitOfWork;
        private readonly ISettingsController _settingsController;

        /// <summary>
        /// For 30 minutes, holds the accommodation IDs that fit one requested accommodation, keyed
        /// by database and by the serialized request item.
        /// </summary>
        private readonly ServiceStack.Caching.ICacheClient _cacheClient;

        public GetPossibleStaysRequestHandler(IUnitOfWork unitOfWork,
            ISettingsController settingsController,
            ServiceStack.Caching.ICacheClient cacheClient)
        {
            _settingsController = settingsController;
            _UnitOfWork = unitOfWork;
            // The logger is named after the runtime type, so a subclass logs under its own name.
            _logger = LogManager.GetLogger(GetType());
            _cacheClient = cacheClient;
        }

        /// <summary>
        /// Changes the incoming message: ObjectIds, GroupIds, From and Until may be filled in here.
        /// </summary>
        public async Task<List<PossibleStay>> Handle(GetPossibleStaysRequest message)
        {
            _logger.Info("GetPossibleStaysRequestHandler", message);

            // Requests against the database with this name must carry a platform key; without one
            // they get an empty list before any settings or data are read.
            if (_UnitOfWork.DatabaseName == "bookzoplatform" && String.IsNullOrWhiteSpace(message.PlatformKey))
            {
                return new List<PossibleStay>();
            }

            // These become empty arrays because the allocation pass further down calls Any() on
            // ObjectIds and GroupIds without a null check.
            if (message.ObjectIds == null)
            {
                message.ObjectIds = new int[0];
            }

            if (message.GroupIds == null)
            {
                message.GroupIds = new int[0];
            }

            var settings = await _settingsController.GetSettingsAsync();
            var settingsOnline = await _settingsController.GetSettingsOnlineAsync();
            // Booking lead time: an arrival must lie at least BookNightsBefore days plus
            // BookHoursBefore hours after the current local time.
            var days = settingsOnline.BookNightsBefore;
            var hours = settingsOnline.BookHoursBefore;

            TimeZoneInfo thetimezone;
            // The configured time zone id is used when it is set; otherwise the fixed Windows id
            // below is used. FindSystemTimeZoneById throws on an unknown id.
            if (!string.IsNullOrWhiteSpace(settingsOnline.TijdZone))
            {
                thetimezone = TimeZoneInfo.FindSystemTimeZoneById(settingsOnline.TijdZone);
            }
            else
            {
                thetimezone = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time");
            }

            var datetime = TimeZoneInfo.ConvertTimeFromUtc(DateTime.UtcNow, thetimezone);

            datetime = datetime.AddDays(days);
            datetime = datetime.AddHours(hours);

            // Example: local time 14:00 on day D, with 1 night and 12 hours before, gives D+2
            // 02:00. Its date minus one is D+1, and the strict ">" filter keeps arrivals after
            // midnight of D+1, so date-only arrivals start at D+2.
            var firstArrivalDateAfter = datetime.Date.AddDays(-1);

            IQueryable<BookingPrice> typeIq = _UnitOfWork.BookingPrice.AsNoTracking()
                .Where(x => x.ArrivalDate > firstArrivalDateAfter).AsQueryable();

            if (!string.IsNullOrWhiteSpace(message.PlatformKey))
            {
                // Park IDs are loaded into a list first, so the price filter matches against a
                // fixed set; price rows with no park are excluded.
                var parks = await _UnitOfWork.Park.FindWhere(p => p.GarrofenPlatformLoginAPIKey == message.PlatformKey)
                    .Select(p => p.ID).ToListAsync();

                typeIq = typeIq.Where(q => q.ParkID != null && parks.Contains((int)q.ParkID)).AsQueryable();
            }

            if (message.GroupIds != null && message.GroupIds.Any())
            {
                typeIq = typeIq.Where(x => message.GroupIds.Contains((int)x.GroupID)).AsQueryable();
            }

            // Explicit object IDs take precedence; the guest-makeup filtering on Accomodations
            // runs only when no object IDs were given.
            if (message.ObjectIds != null && message.ObjectIds.Any())
            {
                typeIq = typeIq.Where(x => message.ObjectIds.Contains((int)x.AccommodationID)).AsQueryable();
            }
            else if (message.Accomodations != null && message.Accomodations.Count > 0)
            {
                if (!string.IsNullOrWhiteSpace(message.PlatformKey))
                {
                    // With a platform key, all requested accommodations are checked against one
                    // bound: the largest head count (babies included) and the largest pet count
                    // over all items.
                    var persons = message.Accomodations
                        .Select(a => new
                        {
                            Persons = (a.NumberOfAdults ?? 0) +
                            (a.NumberOfChilds ?? 0) +
                            (a.NumberOfSeniors ?? 0) +
                            (a.NumberOfYouths ?? 0) +
                            (a.NumberOfBabies ?? 0)
                        }).Max(a => a.Persons);
                    var babies = Math.Max(0, message.Accomodations.Max(a => a.NumberOfBabies ?? 0) - (settingsOnline.BabyCountIncluded ?? 0));
                    var pets = message.Accomodations.Max(a => a.NumberOfPets);

                    var accommodations = _UnitOfWork.Accommodatie
                        .FindWhere(a => a.IsDeleted == null
                            && a.OnlineBeschikbaar == true
                            && (int?)a.AantalHuisdieren >= pets
                            && a.Slaapplaatsen >= persons
                            && a.MinAantalPersonen <= persons)
                        .Select(a => a.ID);
                    // The join keeps only prices whose accommodation passes the capacity filter,
                    // and returns the price rows unchanged.
                    typeIq = typeIq.Join(accommodations, x => x.AccommodationID, x => x, (x, y) => x);
                }
                else
                {
                    var accomodationIds = new List<int>();

                    foreach (var objectId in message.Accomodations)
                    {
                        // Babies count only above the included number, never below zero; persons
                        // here leave babies out, and pets is the maximum over all items, not just
                        // this item.
                        var babies = Math.Max(0, (objectId.NumberOfBabies ?? 0) - (settingsOnline.BabyCountIncluded ?? 0));
                        var persons = objectId.NumberOfAdults.GetValueOrDefault() + objectId.NumberOfChilds.GetValueOrDefault() + objectId.NumberOfSeniors.GetValueOrDefault() + objectId.NumberOfYouths.GetValueOrDefault();
                        var pets = message.Accomodations.Max(a => a.NumberOfPets);

                        // The key holds the database name and the item's JSON, so identical items
                        // share a cached ID list and different databases never do.
                        var cacheKey = string.Concat(_UnitOfWork.DatabaseName, "_GetPossibleStaysRequestHandler_", objectId.ToJson());

                        var cachedAccomodationIds = _cacheClient.Get<List<int>>(cacheKey);
                        if (cachedAccomodationIds == null)
                        {
                            // The effective head count is persons plus the babies that do not fit
                            // in the bed-free baby allowance. Example: 2 persons, 1 baby and
                            // BabyCountWithoutBed 1 gives 2; with BabyCountWithoutBed null it
                            // gives 3. That count must lie between MinAantalPersonen and
                            // Slaapplaatsen.
                            var objectIdsq = _UnitOfWork.Accommodatie
                                .FindWhere(a => a.IsDeleted == null
                                    && a.OnlineBeschikbaar == true
                                    && (int?)a.AantalHuisdieren >= pets
                                    && a.Slaapplaatsen >= persons + (babies - (a.BabyCountWithoutBed != null && a.BabyCountWithoutBed > 0 ? a.BabyCountWithoutBed : 0) > 0
                                        ? babies - (a.BabyCountWithoutBed != null && a.BabyCountWithoutBed > 0 ? a.BabyCountWithoutBed : 0)
                                        : 0)
                                    && a.MinAantalPersonen <= persons + (babies - (a.BabyCountWithoutBed != null && a.BabyCountWithoutBed > 0 ? a.BabyCountWithoutBed : 0) > 0
                                        ? babies - (a.BabyCountWithoutBed != null && a.BabyCountWithoutBed > 0 ? a.BabyCountWithoutBed : 0)
                                        : 0))
                                .Select(a => a.ID);

                            // Sleep places of the accommodations that passed the capacity check,
                            // each paired with its accommodation's bed-free baby allowance for the
                            // group test below.
                            var sleepplaces = from s in _UnitOfWork.SleepPlaces.AsNoTracking()
                                              join a in _UnitOfWork.Accommodatie.AsNoTracking() on s.AccommodatieID equals a.ID
                                              where objectIdsq.Contains(s.AccommodatieID)
                                              select new { a.BabyCountWithoutBed, s.AccommodatieID, s.SuitedForBaby, s.SuitedForChild, s.SuitedForYouth, s.SuitedForAdult, s.SuitedForSenior };

                            var childs = objectId.NumberOfChilds;
                            var youths = objectId.NumberOfYouths;
                            var adults = objectId.NumberOfAdults;
                            var seniors = objectId.NumberOfSeniors;

                            // Accommodations without any sleep-place rows are accepted on capacity
                            // alone.
                            var withoutSleepPlaces = objectIdsq.Where(p => !sleepplaces.Select(a => a.AccommodatieID).Contains(p));

                            // An accommodation with sleep places needs, for each age category, at
                            // least as many suited places as requested guests; babies may also use
                            // the bed-free allowance.
                            var withSleepPlaces = sleepplaces
                                .GroupBy(a => a.AccommodatieID)
                                .Where(g => g.Max(c => c.BabyCountWithoutBed == null ? 0 : c.BabyCountWithoutBed) + g.Count(c => c.SuitedForBaby) >= babies
                                    && g.Count(c => c.SuitedForChild) >= childs
                                    && g.Count(c => c.SuitedForAdult) >= adults
                                    && g.Count(c => c.SuitedForYouth) >= youths
                                    && g.Count(c => c.SuitedForSenior) >= seniors)
                                .Select(g => g.Key);

                            // The queries run here; the result is added to the running list and
                            // cached for 30 minutes.
                            var ids = withoutSleepPlaces.Union(withSleepPlaces).ToList();

                            accomodationIds.AddRange(ids);

                            this._cacheClient.Set<List<int>>(cacheKey, ids, TimeSpan.FromMinutes(30));
                        } else
                        {
                            accomodationIds.AddRange(cachedAccomodationIds);
                        }
                    }

                    // The IDs from all items are deduplicated and then applied as a bulk
                    // containment filter on AccommodationID.
                    accomodationIds = accomodationIds.Distinct().ToList();
                    typeIq = typeIq.WhereBulkContains(accomodationIds, x => x.AccommodationID);
                }
            }

            if (message.Arrangements != null && message.Arrangements.Any())
            {
                // Each ID is wrapped in commas and matched as a substring of
                // PossibleArrangementIds, so that column must be a comma list with leading and
                // trailing commas; the wrapping stops 5 from matching 15. A price qualifies if it
                // offers any one of the requested arrangements.
                var arrangementids = new List<string>();
                foreach (var id in message.Arrangements)
                {
                    arrangementids.Add(string.Format(",{0},", id));
                }

                typeIq = typeIq.Where(b => arrangementids.Any(a => b.PossibleArrangementIds.Contains(a))).AsQueryable();
            }

            if (message.Actions != null && message.Actions.Any())
            {
                // Same comma-wrapped substring match as for arrangements, against
                // PossibleActionIds.
                var actionids = new List<string>();
                foreach (var id in message.Actions)
                {
                    actionids.Add(string.Format(",{0},", id));
                }

                typeIq = typeIq.Where(b => actionids.Any(a => b.PossibleActionIds.Contains(a))).AsQueryable();
            }

            if (message.MinLenghtOfStay != null)
            {
                // The database counts stay length in calendar-day boundaries; both the minimum and
                // maximum bounds are inclusive.
                typeIq = typeIq.Where(x => SqlFunctions.DateDiff("day", x.ArrivalDate, x.DepartureDate) >= message.MinLenghtOfStay).AsQueryable();
            }

            if (message.MaxLenghtOfStay != null)
            {
                typeIq = typeIq.Where(x => SqlFunctions.DateDiff("day", x.ArrivalDate, x.DepartureDate) <= message.MaxLenghtOfStay).AsQueryable();
            }

            if (message.From == null || message.Until == null)
            {
                // Without a full range, the window shrinks to the single earliest arrival left
                // after the filters. The cast to nullable makes MinAsync return null on an empty
                // set, which falls back to DateTime.MinValue instead of throwing.
                message.From = await typeIq.Select(q => q.ArrivalDate).Cast<DateTime?>().MinAsync() ?? DateTime.MinValue;
                message.Until = message.From;
            }

            IQueryable<PossibleStayResults> q;

            // With a platform key, accommodations are collapsed: each arrival/departure pair
            // appears once, with ID 0 and one unit available. Without a key, each pair is kept per
            // accommodation with its own AmountAvailable.
            if (!(string.IsNullOrWhiteSpace(message.PlatformKey)))
            {
                q = typeIq.Where(
                    d => d.ArrivalDate >= message.From && d.ArrivalDate <= message.Until)
                        .Select(g => new PossibleStayResults
                        {
                            ArrivalDate = g.ArrivalDate,
                            DepartureDate = g.DepartureDate,
                            ID = 0,
                            AmountAvailable = 1
                        }).Distinct();
            } else
            {
                q = typeIq.Where(
                    d => d.ArrivalDate >= message.From && d.ArrivalDate <= message.Until)
                        .Select(g => new PossibleStayResults
                        {
                            ArrivalDate = g.ArrivalDate,
                            DepartureDate = g.DepartureDate,
                            ID = g.AccommodationID,
                            AmountAvailable = g.AmountAvailable
                        }).Distinct();
            }

            // Groups the result rows by arrival date; each row becomes a departure entry under its
            // arrival.
            var retval = new Dictionary<DateTime, PossibleStay>();

            var res = await q.ToListAsync();

            foreach (var r in res)
            {
                if (!retval.ContainsKey(r.ArrivalDate))
                {
                    retval.Add(r.ArrivalDate, new PossibleStay
                    {
                        Arrival = r.ArrivalDate
                    });
                }

                // The ID is narrowed to int, and AmountAvailable is carried along for the
                // allocation pass.
                retval[r.ArrivalDate].Departures.Add(new PossibleDepartureStay(r.DepartureDate, (int)r.ID, r.AmountAvailable));
            }

            // Allocation pass: for each arrival and each departure date, every requested
            // accommodation must claim one available unit. A departure date survives only if all
            // requested items were placed.
            if (message.Accomodations != null && message.Accomodations.Count > 0)
            {
                // Alleen ruimtes meenemen die ook online beschikbaar zijn
                // anders kunnen er ruimtes uit removed worden terwijl er andere beschikbaar zijn
                var typeAccomodations = _UnitOfWork.Accommodatie
                    .FindWhere(a => a.IsDeleted == null && a.OnlineBeschikbaar == true)
                    .Select(a => new { ID = a.ID, ReserveringGroepID = a.ReserveringGroepID, MinAantalPersonen = a.MinAantalPersonen, Slaapplaatsen = a.Slaapplaatsen, AantalHuisdieren = a.AantalHuisdieren, HuisdierenToegestaan = a.HuisdierenToegestaan, BabyCountWithoutBed = a.BabyCountWithoutBed });

                // Same group and object filters as the price query, so the accommodation lookup
                // matches the IDs seen in the departures.
                if (message.GroupIds.Any())
                {
                    typeAccomodations = typeAccomodations.Where(x => x.ReserveringGroepID != null && message.GroupIds.Contains((int)x.ReserveringGroepID)).AsQueryable();
                }

                if (message.ObjectIds.Any())
                {
                    typeAccomodations = typeAccomodations.Where(x => message.ObjectIds.Contains(x.ID)).AsQueryable();
                }

                var typeAccomodationsToList = await typeAccomodations.ToListAsync();

                int? numberOfPersons = null;
                int pets = 0;
                int? numberOfBabies = null;
                Boolean found = false;

                foreach (var kp in retval)
                {
                    foreach (var vertrekken in kp.Value.Departures.GroupBy(g => g.Departure))
                    {
                        // The group is copied to a list for indexed access. The entries are the
                        // same objects held in Departures, so changes to them show up in retval.
                        List<PossibleDepartureStay> vertrekkenLijst = vertrekken.ToList();
                        foreach (var accomo in message.Accomodations)
                        {
                            found = false;
                            // Babies again count only above the included number. An explicit
                            // NumberOfPersons overrides the sum of children, adults and seniors.
                            numberOfBabies = Math.Max(0, (accomo.NumberOfBabies ?? 0) - (settingsOnline.BabyCountIncluded ?? 0));
                            numberOfPersons = accomo.NumberOfPersons ?? (accomo.NumberOfChilds ?? 0) + (accomo.NumberOfAdults ?? 0) + (accomo.NumberOfSeniors ?? 0);
                            pets = accomo.NumberOfPets ?? 0;
                            for (var i = 0; i < vertrekkenLijst.Count; i++)
                            {
                                PossibleDepartureStay vertrek = vertrekkenLijst[i];

                                // A departure is a candidate when it still has units and its ID
                                // equals the item's ObjectId (or else its GroupId), or when the
                                // item names neither, since 0 matches any entry.
                                if (vertrek.AmountAvailable > 0 && (vertrek.Id == (accomo.ObjectId ?? accomo.GroupId ?? 0) || (accomo.ObjectId ?? accomo.GroupId ?? 0) == 0)
                                    )
                                {
                                    // With a platform key the IDs are 0, so the first loaded
                                    // accommodation is used. Otherwise the accommodation is found
                                    // by ID, or by group ID when the settings book per group.
                                    var accomodation = typeAccomodationsToList.FirstOrDefault();

                                    if (string.IsNullOrWhiteSpace(message.PlatformKey))
                                    {
                                        accomodation = typeAccomodationsToList.Where(a => (settings.BoekenPerGroep ? a.ReserveringGroepID.GetValueOrDefault() : a.ID) == vertrek.Id).FirstOrDefault();
                                    }

                                    // Fallback for items with no ID and a positive head count: the
                                    // first accommodation whose range fits the effective head
                                    // count, computed as in the capacity query above.
                                    if (accomodation == null && (accomo.ObjectId ?? accomo.GroupId ?? 0) == 0 && numberOfPersons > 0)
                                    {
                                        accomodation = typeAccomodationsToList.Where(
                                                a =>
                                                    a.MinAantalPersonen <= numberOfPersons + (numberOfBabies - (a.BabyCountWithoutBed != null && a.BabyCountWithoutBed > 0 ? a.BabyCountWithoutBed : 0) > 0
                                                        ? numberOfBabies - (a.BabyCountWithoutBed != null && a.BabyCountWithoutBed > 0 ? a.BabyCountWithoutBed : 0)
                                                        : 0) &&
                                                    a.Slaapplaatsen >= numberOfPersons + (numberOfBabies - (a.BabyCountWithoutBed != null && a.BabyCountWithoutBed > 0 ? a.BabyCountWithoutBed : 0) > 0
                                                        ? numberOfBabies - (a.BabyCountWithoutBed != null && a.BabyCountWithoutBed > 0 ? a.BabyCountWithoutBed : 0)
                                                        : 0))
                                            .FirstOrDefault();
                                    }

                                    if (accomodation != null)
                                    {
                                        // Pets need the accommodation to allow them and to have
                                        // enough pet places; otherwise the next departure entry is
                                        // tried.
                                        if (pets > 0)
                                        {
                                            if (!(bool)accomodation.HuisdierenToegestaan)
                                            {
                                                continue;
                                            }

                                            if (accomodation.AantalHuisdieren < pets)
                                            {
                                                continue;
                                            }
                                        }

                                        // Claims one unit, so two items needing the same entry
                                        // need AmountAvailable of at least 2. Example: with
                                        // AmountAvailable 1 and two matching items, the first
                                        // drops it to 0, the second finds no candidate, and the
                                        // whole group is marked as failed.
                                        vertrek.AmountAvailable = vertrek.AmountAvailable - 1;
                                        vertrek.Roomplaced = true;

                                        found = true;
                                        break;
                                    }
                                }
                            }

                            // One unplaced item fails the whole departure date: every entry in the
                            // group gets -1 and is marked unplaced, and the -1 also stops later
                            // items from claiming it.
                            if (found == false)
                            {
                                foreach (var invertrek in vertrekkenLijst)
                                {
                                    invertrek.AmountAvailable = -1;
                                    invertrek.Roomplaced = false;
                                }
                            }
                        }
                    }

                    // Entries that were never claimed, or were marked as failed, are dropped, and
                    // at most one entry per departure date is kept.
                    kp.Value.Departures.RemoveAll(d => d.Roomplaced == false);
                    kp.Value.Departures.RemoveAll(d => d.AmountAvailable < 0);
                    kp.Value.Departures = kp.Value.Departures.DistinctBy(d => d.Departure).ToList();
                }
            }

            // Arrival dates left with no departures are dropped; without requested accommodations,
            // every departure from the query is returned.
            return retval.Values.Where(c => c.Departures.Count > 0).ToList();
        }
    }
}
