/*
 * Rebuilds the stored table of precomputed stay prices (BookingPrice rows) for one accommodation,
 * or for all online accommodations in its reservation group, over a requested date window.
 * HandleInternal widens and clamps the window, loads the existing price rows, the availability
 * rows and the booked periods, and removes availability that overlaps bookings. It then walks
 * every allowed arrival and departure pair per accommodation and lets AddOldBookingPrice price
 * each stay with PriceCalculator, applying matching actions and discounts. Finally the new rows
 * are merged by key into one row per stay with a count, matched against stored rows, and inserted,
 * updated or deleted through the unit of work.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.Shared;
using Garrofen.Shared.Interfaces;
using ServiceStack;
using ServiceStack.Logging;
using ActionType = Garrofen.Shared.ActionType;
using Rateplan = Garrofen.Shared.Rateplan;

namespace Garrofen.Business.Helpers
{
    /// <summary>
    /// Handler for UpdateBookingPriceTableRequest; Handle runs the whole rebuild synchronously, and
    /// the request's From and Until are changed in place while it runs.
    /// </summary>
    public class UpdateBookingPriceTable : IHandle<UpdateBookingPriceTableRequest>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ILog _logger;
        private readonly ISettingsController _settingsController;
        private readonly IActionController _actionController;
        private readonly IDispatcher _dispatcher;
        private readonly IProvideCurrentTime _timeprovider;
        private readonly ICalculatePrice _calculatePrice;

        public UpdateBookingPriceTable(IUnitOfWork unitOfWork, IDispatcher dispatcher, ISettingsController settingsController, IActionController actionController,
            IProvideCurrentTime timeprovider,
            ICalculatePrice calculatePrice)
        {
            _timeprovider = timeprovider;
            _settingsController = settingsController;
            _unitOfWork = unitOfWork;
            _dispatcher = dispatcher;
            _actionController = actionController;
            _calculatePrice = calculatePrice;
            // Puts the injected unit of work into bulk mode at construction, so it is already set
            // before any query or write this handler makes.
            _unitOfWork.SetForBulkOperations();
            _logger = LogManager.GetLogger(GetType());
        }

        /// <summary>
        /// Loads the actions active on today's local server date that are not flagged IsKorting and
        /// are of the Discount, PackageDiscount or CouponPackage type, ordered by start date. The
        /// discount period, quantity tiers and accommodation links are included because
        /// AddOldBookingPrice reads all three.
        /// </summary>
        private List<Actie> GetActions()
        {
            var dateTimeNow = _timeprovider.Now.Date;
            List<Actie> actions = _unitOfWork.Actie
                .IncludeOptimized(a => a.Kortingperiode1, a => a.ActieStaffel, a => a.ActieAccommodatie)
                .Where(a => a.IsDeleted == null && a.ActieVanaf <= dateTimeNow && a.ActieTotEnMet >= dateTimeNow && a.IsKorting == false &&
                            (a.Soort == (int)ActionType.Discount || a.Soort == (int)ActionType.PackageDiscount || a.Soort == (int)ActionType.CouponPackage))
                .OrderBy(a => a.ActieVanaf).ToList();
            return actions;
        }

        /// <summary>
        /// Returns true only when the dictionary holds the given date for that accommodation; an
        /// accommodation with no entry, or an empty dictionary, gives false.
        /// </summary>
        private bool IsVertrekDag(DateTime datum, int accommodationId, Dictionary<int, HashSet<DateTime>> items)
        {
            if (items.ContainsKey(accommodationId))
            {
                HashSet<DateTime> depDays = items[accommodationId];
                if (depDays.Contains(datum))
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// A null accommodation is never allowed. With the setting off, every departure is allowed;
        /// with it on, the date must be listed for the accommodation, which is the same test
        /// IsVertrekDag makes.
        /// </summary>
        private bool IsDepartureAllowed(int? accommodationId, DateTime vertrekdag, Dictionary<int, HashSet<DateTime>> allowedDepartures, bool closeDeparturesIfNotArrivalDay)
        {
            if (accommodationId == null)
            {
                return false;
            }
            if (closeDeparturesIfNotArrivalDay)
            {
                if (allowedDepartures.ContainsKey(accommodationId.Value) == false)
                {
                    return false;
                }
                HashSet<DateTime> depDays = allowedDepartures[accommodationId.Value];
                bool allowDeparture = depDays.Contains(vertrekdag);
                if (allowDeparture == false)
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Returns the current discounts from the action controller for the UTC now, with both
        /// filter arguments passed as null.
        /// </summary>
        private List<Actie> GetDiscounts()
        {
            var datum = _timeprovider.Now.Date;
            DateTime maxD = _unitOfWork.Actie.FindAll().Max(a => a.DatumtijdLaatstGewijzigd) ?? DateTime.MinValue;
            return _actionController.GetCurrentDiscounts(null, null, _timeprovider.UtcNow);
        }

        /// <summary>
        /// Runs the full rebuild described at the top; all writes happen in the three bulk calls at
        /// its end, after every stay has been priced and merged.
        /// </summary>
        private async Task HandleInternal(UpdateBookingPriceTableRequest message)
        {
            var settings = _settingsController.GetSettings();
            var settingsonline = _settingsController.GetSettingsOnline();
            var boekenPergroep = settings.BoekenPerGroep;

            // Lead time before arrival, in nights and hours, used below to find the earliest date
            // that can still be booked online.
            var nachtenTotAankomst = settingsonline.BookNightsBefore;
            var uurTotAankomst = settingsonline.BookHoursBefore;

            TimeZoneInfo tzi;
            // The configured time zone id is used when set, otherwise the Windows id for Western
            // Europe; an id the system does not know makes FindSystemTimeZoneById throw
            // TimeZoneNotFoundException.
            if (!string.IsNullOrWhiteSpace(settingsonline.TijdZone))
            {
                tzi = TimeZoneInfo.FindSystemTimeZoneById(settingsonline.TijdZone);
            }
            else
            {
                tzi = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time");
            }

            var nowDate = TimeZoneInfo.ConvertTimeFromUtc(_timeprovider.UtcNow, tzi);
            // Earliest bookable arrival date. Example: local time 22:00 on 10 March, 0 nights and
            // 3 hours lead time gives 01:00 on 11 March, truncated to 11 March.
            DateTime datenow = nowDate.Date.AddDays(nachtenTotAankomst).AddHours(uurTotAankomst).Date;

            // One more than the maximum stay, so the departure loop's strict "<" test still allows
            // stays of exactly MaxBookNights nights.
            var maxBookNights = settingsonline.MaxBookNights + 1;

            DateTime? boekenTotEnMet = settings.OnlineBoekenTotEnMet;

            // The unwidened start is kept because the existing-row query and the final window
            // filter must use the range the caller asked for.
            DateTime originalfrom = message.From;
            // Caps the end of the window at 18 months after the current UTC time.
            if (message.Until > _timeprovider.UtcNow.AddMonths(18))
            {
                message.Until = _timeprovider.UtcNow.AddMonths(18);
            }
            var untilDate = message.Until;

            // Widens the window by the maximum stay on both sides so stays that only partly
            // overlap the requested range are priced too. Example: MaxBookNights 14 gives 15, so a
            // From of 1 June becomes 17 May, unless that is before the earliest bookable date.
            message.From = message.From.AddDays(-maxBookNights);
            message.Until = message.Until.AddDays(maxBookNights);

            if (message.From < datenow)
            {
                message.From = datenow;
            }

            // An accommodation id of 0 stops the run before anything is read or written, but after
            // From and Until have already been changed.
            if (message.AccommodationId == 0)
            {
                return;
            }

            var nw = new List<BookingPrice>();

            var actions = GetActions();
            var actionsids = actions.SelectMany(b => b.ActieAccommodatie).Select(b => b.Accommodatie).Distinct().ToList();
            // Maps each accommodation id to the active actions linked to it, keeping GetActions'
            // start-date order; one action is listed under every accommodation it is linked to.
            Dictionary<int, List<Actie>> actionPerAcc = new Dictionary<int, List<Actie>>();
            foreach (var action in actions)
            {
                foreach (var acc in action.ActieAccommodatie)
                {
                    if (!actionPerAcc.ContainsKey(acc.Accommodatie))
                    {
                        actionPerAcc.Add(acc.Accommodatie, new List<Actie>());
                    }
                    actionPerAcc[acc.Accommodatie].Add(action);
                }
            }

            List<int> accids = new List<int>();

            // In group mode every online, non-deleted accommodation sharing a reservation group
            // with the requested one is priced, because prices are later counted per group.
            if (boekenPergroep)
            {
                var groupId = _unitOfWork.Accommodatie.FindWhere(a => a.ID == message.AccommodationId).Select(a => a.ReserveringGroepID);
                accids.AddRange(_unitOfWork.Accommodatie.FindAll().Where(a => groupId.Contains(a.ReserveringGroepID) && a.OnlineBeschikbaar == true && a.IsDeleted == null).Select(a => a.ID).ToList());
                // For a partial sync over a window longer than 28 days, only the first five
                // accommodation ids returned are processed.
                if (message.IsFullSync == false)
                {
                    var days = (message.Until - message.From).Days;
                    if (days > 28)
                    {
                        accids = accids.Take(5).ToList();
                    }

                }
            }
            else
            {
                accids.Add(message.AccommodationId);
            }
            List<BookingPrice> existing;
            // A full sync loads every stored row for these accommodations and deletes the ones
            // arriving before the earliest bookable date. Rows still in the list are deleted at
            // the end unless a new price matches them.
            if (message.IsFullSync)
            {
                existing = _unitOfWork.BookingPrice
                    .FindWhere(b => b.AccommodationID != null && accids.Contains(b.AccommodationID.Value)).ToList();
                _unitOfWork.BookingPrice.DeleteAll(existing.Where(t => t.ArrivalDate < datenow));
            }
            else
            {
                // A partial sync only loads stored rows whose stay overlaps the requested,
                // unwidened window.
                var originaluntilDate = untilDate.Date;
                existing = _unitOfWork.BookingPrice
                    .FindWhere(b => b.AccommodationID != null && accids.Contains(b.AccommodationID.Value) && b.DepartureDate > originalfrom && b.ArrivalDate < originaluntilDate)
                    .ToList();
            }

            // Availability rows that are bookable, not deleted and not disabled within the widened
            // window, for these accommodations or for any arrangement, and not after the online
            // booking end date when one is set. They are ordered by date, then by nights.
            var bookings = _unitOfWork.Boekingstabel.AsNoTracking().Where(b => b.Beschikbaar == true && b.IsDeleted == null && b.Uitgeschakeld == false && b.Datum >= message.From && b.Datum <= message.Until &&
                (b.AccommodatieID != null && accids.Contains(b.AccommodatieID.Value) || b.ArrangementID != null) &&
                (boekenTotEnMet.HasValue == false || b.Datum <= boekenTotEnMet.Value)).OrderBy(b => b.Datum).ThenBy(b => b.AantalNachten).ToList();

            var objectIds = bookings.Where(r => r.AccommodatieID.HasValue).Select(r => r.AccommodatieID.Value).Distinct().ToArray();
            // Booked periods for the accommodations present in the availability rows are fetched
            // through the dispatcher and waited on synchronously.
            List<BookedPeriod> bookedPeriods = AsyncHelpers.RunSync(async () => await _dispatcher.DispatchWithResultAsync(new GetBookedPeriodsRequest()
            {
                From = message.From,
                Until = message.Until,
                ObjectIds = objectIds,
            }));
            // A booking that leaves at or after the configured arrival hour also blocks its
            // departure day, so that day is moved forward. Example: arrival time 15:00 and
            // departure 5 July 16:00 is treated as 6 July. With no arrival time set the hour is 0,
            // so every departure moves a day.
            Parallel.ForEach(bookedPeriods, b =>
            {
                if (b.Departure.Hour >= settings.Aankomsttijd.GetValueOrDefault().Hour)
                {
                    b.Departure = b.Departure.AddDays(1);
                }
            });
            // Drops availability rows whose date range overlaps a booked period of the same
            // accommodation: the row starts before the booked departure and the booking arrives
            // before the row ends.
            bookings.RemoveAll(r => bookedPeriods.Any(b => b.ObjectId == r.AccommodatieID && (r.Datum.Date < b.Departure.Date && b.Arrival.Date < r.EindDatum.Date)));

            // Non-deleted arrangements linked to any of the processed accommodations, used in
            // AddOldBookingPrice both to accept arrangement prices and for the RoomStay check.
            List<Arrangement> arrangements = _unitOfWork.Arrangement.AsNoTracking().Join(_unitOfWork.ArrangementAccommodaties.AsNoTracking(), a => a.ID,
                aa => aa.Arrangement, (a, aa) => new { a, aa }).Where(a => a.a.IsDeleted == null && accids.Contains(a.aa.Accommodatie)).Select(a => a.a).Distinct().ToList();
            // Projects the availability rows into the BoekTabel shape that PriceCalculator takes;
            // the ID is kept so AddOldBookingPrice can find the rows a price was built from.
            var boektabelEnriched = bookings.ConvertAll(i => new BoekTabel()
            {
                MinimumAantalNachten = i.MinimumAantalNachten,
                MaxAantalNachten = i.MaxStay,
                IsAankomstDag = i.IsAankomstDag,
                IsVertekDag = i.IsVertrekDag,
                NoDiscount = i.NoDiscounts,
                AantalNachten = i.AantalNachten,
                Accommodatie = i.AccommodatieID,
                ArrangementID = i.ArrangementID,
                Datum = i.Datum,
                EindDatum = i.EindDatum,
                Prijs = i.PrijsWaarde,
                PrijsId = i.PrijsID,
                SingleStay = i.SingleStay,
                TripleStay = i.TripleStay,
                QuadStay = i.QuadStay,
                ExtraPerson = i.ExtraPerson,
                ExtraChild = i.ExtraChild,
                ExtraSenior = i.ExtraSenior,
                ExtraBaby = i.ExtraBaby,
                IsPrijsPerPersoon = i.IsPrijsPerPersoon,
                ReserveringsGroep = i.ReserveringsGroep,
                ID = i.ID
            });
            var start = message.From.Date;
            DateTime datum = DateTime.MinValue;
            // Dates per accommodation whose departure flag is true or unset; with
            // CloseDeparturesIfNotArrivalDay on, a departure date must appear here.
            List<(DateTime Datum, int? AccommodatieID)> possibleStart = _unitOfWork.Boekingstabel.AsNoTracking()
                .Where(b => ((b.IsVertrekDag == true && b.Datum >= start && b.Datum <= message.Until && b.Uitgeschakeld == false) ||
                (b.IsVertrekDag == null && b.Datum >= start && b.Datum <= message.Until && b.Uitgeschakeld == false)) && b.AccommodatieID != null && accids.Contains(b.AccommodatieID.Value))
                .Select(b => new { b.Datum, b.AccommodatieID }).ToList().Select(a => (a.Datum, a.AccommodatieID)).ToList();
            HashSet<(DateTime Datum, int AccommodatieID)> rowsStart = new HashSet<(DateTime Datum, int AccommodatieID)>();
            if (possibleStart != null)
            {
                rowsStart = possibleStart.Select(a => (a.Datum.Date, a.AccommodatieID.GetValueOrDefault())).ToHashSet();
            }

            // With CloseDeparturesIfNotArrivalDay on, this holds the dates each accommodation
            // allows a departure on: an explicit departure day, or an unset departure flag on an
            // arrival day. With the setting off it stays empty and is not consulted.
            Dictionary<int, HashSet<DateTime>> vertrekDict = new Dictionary<int, HashSet<DateTime>>();
            if (settingsonline.CloseDeparturesIfNotArrivalDay)
            {
                var vertrekDagen = _unitOfWork.Boekingstabel.AsNoTracking().Where(b =>
                     (b.Datum >= start && b.Datum <= message.Until && b.IsDeleted == null && b.Uitgeschakeld == false && (b.IsVertrekDag == null && b.IsAankomstDag == true || b.IsVertrekDag == true)) && b.AccommodatieID != null && accids.Contains(b.AccommodatieID.Value))
                    .Select(b => new { b.Datum, AccommodatieId = b.AccommodatieID.Value }).ToList();
                vertrekDict = vertrekDagen.GroupBy(b => b.AccommodatieId).ToDictionary(k => k.Key, v => v.Select(b => b.Datum).ToHashSet());
            }

            List<BookingPrice> newTable = new List<BookingPrice>();
            List<BookingPrice> amendments = new List<BookingPrice>();
            List<BookingPrice> toDelete = new List<BookingPrice>();
            var kortingen = GetDiscounts();
            var accs = _unitOfWork.Accommodatie.AsNoTracking().Where(a => accids.Contains(a.ID)).ToList();
            // Counts the prices made per stay key, where a key is the accommodation (or group)
            // plus the arrival and departure; AddOldBookingPrice increments it.
            Dictionary<string, int> amountsAvailable = new Dictionary<string, int>();

            foreach (var accId in accids)
            {
                var acc = accs.Where(a => a.ID == accId).FirstOrDefault();
                var startFrom = message.From.Date;
                var thisendDate = DateTime.MinValue;

                // Arrivals run from the widened start up to the clamped, unwidened end date;
                // departures may reach past that end.
                while (startFrom <= untilDate)
                {
                    var accBoekTabel = new List<BoekTabel>();
                    var firstBoekingRange = startFrom.AddDays(maxBookNights);
                    // From the configured new-pricing arrival date onward, no availability rows
                    // are collected, so the checks below skip every departure for that arrival.
                    if (settings.UseNewPricingFromArrival.GetValueOrDefault(DateTime.MaxValue) <= startFrom)
                    {
                        thisendDate = startFrom.AddDays(1);
                    }
                    else
                    {
                        // Collects the rows of all accommodations and arrangements that overlap
                        // the span from arrival to arrival plus the maximum stay; rows are split
                        // per accommodation further down.
                        foreach (var b in boektabelEnriched)
                        {
                            if (b.Datum <= firstBoekingRange && startFrom <= b.EindDatum)
                            {
                                accBoekTabel.Add(b);
                            }
                        }

                        if (!accBoekTabel.Any())
                        {
                            startFrom = startFrom.AddDays(1);
                            continue;
                        }

                        // The first departure tried is the smallest of each row's larger value of
                        // minimum nights and row nights. Example: rows (min 3, nights 1) and (min
                        // 0, nights 7) give 3 and 7, so the first departure is arrival plus 3.
                        var firstmin = accBoekTabel.Min(b => Math.Max(b.MinimumAantalNachten, b.AantalNachten));
                        if (firstmin > 0)
                        {
                            thisendDate = startFrom.AddDays(firstmin);
                        }
                        else
                        {
                            thisendDate = startFrom.AddDays(1);
                        }

                    }

                    while (thisendDate < startFrom.AddDays(maxBookNights))
                    {
                        var aantalNachten = (thisendDate.Date - startFrom.Date).TotalDays;
                        // Stays longer than 21 nights are only priced in whole weeks. Example: 22
                        // nights is skipped, 28 is kept.
                        if ((thisendDate - startFrom).Days > 21 && (int)(thisendDate - startFrom).Days % 7 != 0)
                        {
                            thisendDate = thisendDate.AddDays(1);
                            continue;
                        }

                        // The key uses the group id in group mode, so the cap below then applies
                        // across all accommodations of the group together.
                        var key = "";
                        if (boekenPergroep)
                        {
                            key = $"{acc.ReserveringGroepID}_{startFrom}_{thisendDate}";
                        }
                        else
                        {
                            key = $"{accId}_{startFrom}_{thisendDate}";
                        }
                        if (!amountsAvailable.ContainsKey(key))
                        {
                            amountsAvailable.Add(key, 0);
                        }

                        // A key takes prices while its count is 0 to 10, so at most 11 prices are
                        // made for one stay.
                        if (amountsAvailable[key] > 10)
                        {
                            thisendDate = thisendDate.AddDays(1);
                            continue;
                        }
                        var thisBoekTabel = new List<BoekTabel>();
                        // Unless minimum stay only counts on arrival days, rows whose minimum
                        // exceeds this stay's length are dropped. A row is kept when it starts on
                        // the arrival date and is an arrival day, or starts after arrival but on
                        // or before departure.
                        foreach (var t in accBoekTabel)
                        {
                            if (!settingsonline.OnlyUseMinstayForArrivalDay && t.MinimumAantalNachten > (thisendDate - startFrom).TotalDays)
                            {
                                continue;
                            }

                            if ((t.Datum == startFrom && t.IsAankomstDag == true) || (t.Datum > startFrom && t.Datum <= thisendDate))
                            {
                                thisBoekTabel.Add(t);
                            }
                        }
                        var dag = (int)startFrom.DayOfWeek.ToDagenVanDeWeek();
                        var list = thisBoekTabel.ToList();
                        // Only rows that end on or before the departure can be part of this stay's
                        // price.
                        list = list.Where(b => b.EindDatum <= thisendDate).ToList();
                        Dictionary<int?, List<BoekTabel>> boektabelArrDict = list.Where(b => b.ArrangementID != null).GroupBy(b => b.ArrangementID).ToDictionary(g => g.Key, g => g.ToList());
                        Dictionary<int?, List<BoekTabel>> boektabelAccDict = list.Where(b => b.Accommodatie != null).GroupBy(b => b.Accommodatie).ToDictionary(g => g.Key, g => g.ToList());

                        if (!boektabelAccDict.ContainsKey(accId))
                        {
                            thisendDate = thisendDate.AddDays(1);
                            continue;
                        }
                        List<BoekTabel> accommodationBoekTabel = boektabelAccDict[accId];
                        if (settingsonline.CloseDeparturesIfNotArrivalDay && IsVertrekDag(thisendDate, accId, vertrekDict) == false)
                        {
                            thisendDate = thisendDate.AddDays(1);
                            continue;
                        }
                        // The stay must be covered at both ends: some kept row has to start
                        // exactly on the arrival and some row has to end exactly on the departure.
                        if (list == null || list.Any() == false || (list.Any(b => b.EindDatum == thisendDate) == false || list.Any(b => b.Datum == startFrom) == false))
                        {
                            thisendDate = thisendDate.AddDays(1);
                            continue;
                        }


                        if (!IsDepartureAllowed(accId, thisendDate, vertrekDict, settingsonline.CloseDeparturesIfNotArrivalDay))
                        {
                            thisendDate = thisendDate.AddDays(1);
                            continue;
                        }

                        // The departure date must also be a date whose departure flag is true or
                        // unset for this accommodation.
                        if (settingsonline.CloseDeparturesIfNotArrivalDay &&
                            rowsStart.Contains((thisendDate.Date, accId)) == false)
                        {
                            thisendDate = thisendDate.AddDays(1);
                            continue;
                        }

                        if (!boektabelAccDict.ContainsKey(accId))
                        {
                            thisendDate = thisendDate.AddDays(1);
                            continue;
                        }

                        if (accommodationBoekTabel.Count == 0)
                        {
                            thisendDate = thisendDate.AddDays(1);
                            continue;
                        }

                        // Prices this stay with only the accommodation's own rows; arrangement
                        // rows go along separately for the arrangement check.
                        AddOldBookingPrice(settings, settingsonline, actionPerAcc, arrangements, boektabelEnriched, newTable, kortingen, amountsAvailable, accId, acc, startFrom, thisendDate, (int)aantalNachten, key, dag, boektabelArrDict, accommodationBoekTabel);
                        thisendDate = thisendDate.AddDays(1);

                    }
                    startFrom = startFrom.AddDays(1);
                }
            }

            // Collapses the new rows into one per stay key, counting how many accommodations got a
            // price. Example: three accommodations in one group priced for the same stay give one
            // row with AmountAvailable 3, carrying the first row's prices.
            Dictionary<string, BookingPrice> newGroup = new Dictionary<string, BookingPrice>();
            foreach (var n in newTable)
            {
                string key = "";
                if (boekenPergroep)
                {
                    key = $"{n.GroupID}_{n.ArrivalDate}_{n.DepartureDate}";
                }
                else
                {
                    key = $"{n.AccommodationID}_{n.ArrivalDate}_{n.DepartureDate}";
                }
                BookingPrice found = FindExisting(newGroup, n, boekenPergroep);

                if (found == null)
                {
                    // A stay only enters the table when it overlaps the requested, unwidened
                    // window; the widening was only there so edge stays get priced.
                    if (n.DepartureDate.Date > originalfrom.Date && n.ArrivalDate.Date < untilDate.Date)
                    {
                        n.AmountAvailable = 1;
                        newGroup.Add(key, n);
                    }
                }
                else
                {
                    found.AmountAvailable++;
                }
            }
            var finalnew = newGroup.Values.ToList();
            // Indexes the stored rows by the same key, using the date parts; when a key appears
            // twice only the first is kept, and the others are deleted at the end because they are
            // never matched.
            Dictionary<string, BookingPrice> existingGrouped = new Dictionary<string, BookingPrice>();
            foreach (var n in existing)
            {
                string key = "";
                if (boekenPergroep)
                {
                    key = $"{n.GroupID}_{n.ArrivalDate.Date}_{n.DepartureDate.Date}";
                }
                else
                {
                    key = $"{n.AccommodationID}_{n.ArrivalDate.Date}_{n.DepartureDate.Date}";
                }
                if (!existingGrouped.ContainsKey(key))
                {
                    existingGrouped.Add(key, n);
                }
            }

            // Walks backwards so RemoveAt does not shift indexes still to be visited; matched rows
            // leave the list, so only unmatched ones are inserted.
            for (int i = finalnew.Count - 1; i >= 0; i--)
            {
                var newP = finalnew[i];
                var current = FindExisting(existingGrouped, newP, boekenPergroep);
                if (current != null)
                {
                    // A matched stored row takes over every field of the new price and its
                    // modification time and is queued as an amendment; the else branch keeps it
                    // unchanged.
                    if (current != newP)
                    {
                        current.ArrivalDate = newP.ArrivalDate;
                        current.DepartureDate = newP.DepartureDate;
                        current.DatumtijdLaatstGewijzigd = _timeprovider.UtcNow;
                        current.PossibleActionIds = newP.PossibleActionIds;
                        current.PossibleArrangementIds = newP.PossibleArrangementIds;
                        current.ExtraBaby = newP.ExtraBaby;
                        current.ExtraChild = newP.ExtraChild;
                        current.ExtraPerson = newP.ExtraPerson;
                        current.ExtraSenior = newP.ExtraSenior;
                        current.SingleStay = newP.SingleStay;
                        current.StandardStay = newP.StandardStay;
                        current.TripleStay = newP.TripleStay;
                        current.QuadStay = newP.QuadStay;
                        current.IsPricePerPerson = newP.IsPricePerPerson;
                        current.GroupID = newP.GroupID;
                        current.AccommodationID = newP.AccommodationID;
                        current.NoDiscounts = newP.NoDiscounts;
                        current.UsedPriceActions = newP.UsedPriceActions;
                        current.UsedPriceDiscounts = newP.UsedPriceDiscounts;
                        current.AmountAvailable = newP.AmountAvailable;


                        amendments.Add(current);
                    }
                    else
                    {
                        nw.Add(current);
                    }
                    finalnew.RemoveAt(i);
                }
            }
            // Every stored row that was loaded but neither amended nor kept is deleted, so stays
            // that no longer get a price disappear.
            var keepIds = amendments.Select(u => u.ID).ToList();
            keepIds.AddRange(nw.Select(u => u.ID).ToList());
            toDelete = existing.Where(t => !(keepIds.Contains(t.ID))).ToList();
            _unitOfWork.BookingPrice.InsertAll(finalnew);
            _unitOfWork.BookingPrice.UpdateAll(amendments);
            _unitOfWork.BookingPrice.DeleteAll(toDelete);
        }

        /// <summary>
        /// Prices one stay and, when the plain price is positive, adds a BookingPrice for it to
        /// newTable and increments its key in amountsAvailable, which HandleInternal must already
        /// have added.
        /// </summary>
        private void AddOldBookingPrice(InstellingBase settings, InstellingenOnline settingsonline, Dictionary<int, List<Actie>> actionPerAcc, List<Arrangement> arrangementsForAccommodation, List<BoekTabel> originalboekTabel, List<BookingPrice> newTable, List<Actie> kortingen, Dictionary<string, int> amountsAvailable, int accId, Accommodatie acc, DateTime startFrom, DateTime thisendDate, int aantalNachten, string key, int dag, Dictionary<int?, List<BoekTabel>> boektabelArrDict, List<BoekTabel> accBoekTabel)
        {

            //prijs berekenen
            var result = PriceCalculator.BepaalAccommodatiePrijs(accBoekTabel, startFrom, thisendDate, acc.MinAantalPersonen ?? 2, 0, 0, 0, 0, new List<PriceAction>(), new List<PriceAction>(), new List<Rateplan>(), null,
                settingsonline.OnlyUseMinstayForArrivalDay, settings.RoundPricesTo);

            // The plain price uses the accommodation's minimum number of persons, or 2, with no
            // actions or discounts; a zero price means the stay is not offered and nothing is
            // added.
            if (result.Price > 0)
            {
                // Whole days from today's local server date to arrival, compared against the
                // lead-time limits of actions and discounts.
                int aantalNachtenVoorAankomst = ((int)(startFrom - _timeprovider.Now.Date).TotalDays);
                var arrIds = new List<int>();
                // Each arrangement that is linked to these accommodations and has rows in this
                // stay is offered when its own rows give a positive price.
                foreach (var arr in boektabelArrDict)
                {
                    if (arrangementsForAccommodation.Where(a => a.ID == arr.Key).Any())
                    {
                        var resultArr = PriceCalculator.BepaalAccommodatiePrijs(arr.Value, startFrom, thisendDate, acc.MinAantalPersonen ?? 2, 0, 0, 0, 0, new List<PriceAction>(), new List<PriceAction>(),
                        new List<Rateplan>(), null, settingsonline.OnlyUseMinstayForArrivalDay, settings.RoundPricesTo);
                        if (resultArr.Price > 0)
                        {
                            arrIds.Add(arr.Key.Value);
                        }
                    }
                }

                // RoomStay arrangements are offered without their own rows when CanAdd accepts the
                // stay's dates.
                foreach (var arr in arrangementsForAccommodation.Where(a => a.PriceType == PriceType.RoomStay))
                {
                    if (CanAdd(arr, startFrom, thisendDate))
                    {
                        arrIds.Add(arr.ID);
                    }
                }

                var accActions = new List<PriceAction>();
                // Actions of this accommodation whose discount period contains the arrival, that
                // are not optional and need no coupon. The stay length must fall inside the
                // minimum and maximum, where null or 0 means no limit, and the arrival weekday
                // must match unless the action counts over the whole stay. Example:
                // AantalNachtenVoorAankomst 7 passes an arrival in 5 days and fails one in 10
                // days.
                var priceActions = actionPerAcc.ContainsKey(acc.ID) ? actionPerAcc[acc.ID].Where(a => a.Kortingperiode1.Vanaf <= startFrom &&
                    a.Kortingperiode1.TotEnMet >= startFrom && a.Optioneel == false && a.CouponCodeVereist == false &&
                    (a.MinAantalNachten == null || a.MinAantalNachten == 0 || a.MinAantalNachten <= aantalNachten) &&
                    (a.MaxAantalNachten == null || a.MaxAantalNachten == 0 || a.MaxAantalNachten >= aantalNachten) &&
                    (a.AlleenOverVerblijfPeriode == true || (a.Actiefdagen & dag) == dag) &&
                    (a.AantalNachtenVoorAankomst == null || a.AantalNachtenVoorAankomst == 0 || a.AantalNachtenVoorAankomst >= aantalNachtenVoorAankomst) &&
                    (a.MinAantalNachtenVoorAankomst == null || a.MinAantalNachtenVoorAankomst <= aantalNachtenVoorAankomst)).OrderBy(a => a.ActieVanaf).ThenBy(a => a.AantalNachtenVoorAankomst).ThenBy(a => a.AantalNachtenVoorAankomst == null).ToList() : new List<Actie>();
                // Current discounts are filtered by the same stay length, lead time, weekday and
                // period rules, must be linked to this accommodation, and are converted to
                // PriceAction.
                var priceDiscounts = kortingen.Where(a => (a.MinAantalNachten == null || a.MinAantalNachten == 0 || a.MinAantalNachten <= aantalNachten) &&
                    (a.MaxAantalNachten == null || a.MaxAantalNachten == 0 || a.MaxAantalNachten >= aantalNachten) &&
                    (a.AantalNachtenVoorAankomst == null || a.AantalNachtenVoorAankomst == 0 || a.AantalNachtenVoorAankomst >= aantalNachtenVoorAankomst) &&
                    (a.MinAantalNachtenVoorAankomst == null || a.MinAantalNachtenVoorAankomst <= aantalNachtenVoorAankomst) &&
                    (a.AlleenOverVerblijfPeriode == true || (a.Actiefdagen & dag) == dag) &&
                    a.Kortingperiode1.Vanaf <= startFrom && a.Kortingperiode1.TotEnMet >= startFrom &&
                    a.ActieAccommodatie.Any(b => b.Accommodatie == accId)).ToList().
                    ConvertAll(a => new PriceAction()
                    {
                        ArrivalDays = (AankomstDagen)a.Actiefdagen,
                        AlleenOverVerblijfperiode = a.AlleenOverVerblijfPeriode,
                        Vanaf = a.Kortingperiode1.Vanaf,
                        TotEnMet = a.Kortingperiode1.TotEnMet,
                        Dagprijs = a.Kortingperiode1.Dagprijs,
                        Kortweekendprijs = a.Kortingperiode1.Kortweekendprijs,
                        KortweekendZaterdagPrijs = a.Kortingperiode1.Prijs1,
                        MidweekLangPrijs = a.Kortingperiode1.Prijs2,
                        Weekendprijs = a.Kortingperiode1.Weekendprijs,
                        Weekprijs = a.Kortingperiode1.Weekprijs,
                        Midweekprijs = a.Kortingperiode1.Midweekprijs,
                        PeriodePrijs = a.Kortingperiode1.PeriodePrijs,
                        Percentage = a.Kortingperiode1.Percentage,
                        BedragenKorting = Convert.ToBoolean(a.Kortingperiode1.Regelnummer),
                        KortingBedrag = a.Waarde,
                        ActionType = a.Soort == (int)ActionType.Discount || a.Soort == (int)ActionType.PackageDiscount ? ActionType.Discount : ActionType.CouponDiscount,
                        IsCumulative = a.StaffelCumulatief,
                        QuantityDiscounts = a.ActieStaffel.ConvertAll(b => new QuantityDiscount
                        {
                            Amount = b.Aantal,
                            Discount = b.AantalKorting,
                            DiscountAmountType = (DiscountAmountType)b.ActieStaffelSoort,
                            DiscountType = (DiscountType)b.KortingSoort
                        })
                    });

                var actionList = new List<PriceAction>();
                foreach (var a in priceActions)
                {
                    // Combining rule: the first action is always taken; a later one is skipped
                    // when it or any action already taken does not allow combining. Example: A
                    // combinable, B not, C combinable gives A and C.
                    if (actionList.Count > 0)
                    {
                        if (actionList.Any(r => r.MagCombineren == false) || a.MagCombineren == false)
                        {
                            continue;
                        }
                    }
                    actionList.Add(new PriceAction()
                    {
                        ID = a.ID,
                        Naam = a.Naam,
                        Vanaf = a.Kortingperiode1.Vanaf,
                        TotEnMet = a.Kortingperiode1.TotEnMet,
                        Dagprijs = a.Kortingperiode1.Dagprijs,
                        Kortweekendprijs = a.Kortingperiode1.Kortweekendprijs,
                        KortweekendZaterdagPrijs = a.Kortingperiode1.Prijs1,
                        MidweekLangPrijs = a.Kortingperiode1.Prijs2,
                        Weekendprijs = a.Kortingperiode1.Weekendprijs,
                        Weekprijs = a.Kortingperiode1.Weekprijs,
                        Midweekprijs = a.Kortingperiode1.Midweekprijs,
                        PeriodePrijs = a.Kortingperiode1.PeriodePrijs,
                        Percentage = a.Kortingperiode1.Percentage,
                        BedragenKorting = Convert.ToBoolean(a.Kortingperiode1.Regelnummer),
                        KortingBedrag = a.Waarde,
                        MagCombineren = a.MagCombineren,
                        IsCumulative = a.StaffelCumulatief,
                        AlleenOverVerblijfperiode = a.AlleenOverVerblijfPeriode,
                        ArrivalDays = (AankomstDagen)a.Actiefdagen,
                        ActionType = a.Soort == (int)ActionType.Discount || a.Soort == (int)ActionType.PackageDiscount ? ActionType.Discount : ActionType.CouponDiscount,
                        QuantityDiscounts = a.ActieStaffel.ConvertAll(b => new QuantityDiscount
                        {
                            Amount = b.Aantal,
                            Discount = b.AantalKorting,
                            DiscountAmountType = (DiscountAmountType)b.ActieStaffelSoort,
                            DiscountType = (DiscountType)b.KortingSoort
                        })
                    });
                }

                // Prices the stay again with the chosen actions and discounts to record which of
                // them were used and the discount each applied.
                var resultAcc = PriceCalculator.BepaalAccommodatiePrijs(accBoekTabel, startFrom, thisendDate, acc.MinAantalPersonen ?? 2, 0, 0, 0, 0, actionList, priceDiscounts,
                    new List<Rateplan>(), null, settingsonline.OnlyUseMinstayForArrivalDay, settings.RoundPricesTo);
                var useActions = resultAcc.UsedActions.Select(u => u.ID);
                var totalPrice = resultAcc.Price;
                var possibleActionIds = JSON.stringify(resultAcc.UsedActions.Select(a => new { a.ID, a.ToegepasteKorting }));
                var possibleDiscountIds = JSON.stringify(resultAcc.UsedDiscounts.Select(a => new { a.ID, a.ToegepasteKorting }));

                // The price parts of the plain price point back to availability rows, whose
                // component prices are summed into the stored row.
                var toegepast = result.UsedPriceParts.Select(u => u.ID).ToList();
                var toegepastBT = originalboekTabel.Where(b => toegepast.Contains(b.ID));
                amountsAvailable[key]++;

                var newBookingPrice = new BookingPrice()
                {
                    ArrivalDate = startFrom,
                    DepartureDate = thisendDate,
                    AccommodationID = accId,

                    PossibleActionIds = "," + String.Join(",", useActions) + ",",
                    PossibleArrangementIds = "," + String.Join(",", arrIds) + ",",
                    DatumtijdLaatstGewijzigd = _timeprovider.UtcNow,
                    ExtraBaby = toegepastBT.Sum(b => b.ExtraBaby),
                    ExtraChild = toegepastBT.Sum(b => b.ExtraChild),
                    ExtraPerson = toegepastBT.Sum(b => b.ExtraPerson),
                    ExtraSenior = toegepastBT.Sum(b => b.ExtraSenior),
                    SingleStay = toegepastBT.Sum(b => b.SingleStay),
                    StandardStay = toegepastBT.Sum(b => b.Prijs),
                    TripleStay = toegepastBT.Sum(b => b.TripleStay),
                    QuadStay = toegepastBT.Sum(b => b.QuadStay),
                    IsPricePerPerson = toegepastBT.First().IsPrijsPerPersoon,
                    GroupID = acc.ReserveringGroepID,
                    NoDiscounts = toegepastBT.First().NoDiscount,
                    UsedPriceActions = possibleActionIds,
                    UsedPriceDiscounts = possibleDiscountIds
                };
                newTable.Add(newBookingPrice);
            }
        }

        /// <summary>
        /// Looks up a row by group or accommodation plus the arrival and departure dates, formatted
        /// as in the keys built in HandleInternal; returns null when the key is absent.
        /// </summary>
        private BookingPrice FindExisting(Dictionary<string, BookingPrice> existing, BookingPrice newItem, bool boekenPergroep)
        {
            string key = "";
            if (boekenPergroep)
            {
                key = $"{newItem.GroupID}_{newItem.ArrivalDate.Date}_{newItem.DepartureDate.Date}";
            }
            else
            {
                key = $"{newItem.AccommodationID}_{newItem.ArrivalDate.Date}_{newItem.DepartureDate.Date}";
            }

            if (!existing.ContainsKey(key))
            {
                return null;
            }
            return existing[key];
        }

        /// <summary>
        /// Accepts an arrangement for a stay when the arrival lies inside its arrival range, the
        /// nights lie inside its minimum and maximum, and the arrival weekday's bit is set in
        /// Actiefdagen, with Monday 1 up to Sunday 64. Example: a Friday arrival passes with 48 (16
        /// + 32) and fails with 15.
        /// </summary>
        private static bool CanAdd(Arrangement arrangement, DateTime start, DateTime end)
        {
            int aantalNachten = (int)(end - start).TotalDays;
            if (start < arrangement.AankomstVanaf)
            {
                return false;
            }

            if (start > arrangement.AankomstTotEnMet)
            {
                return false;
            }

            if (arrangement.MinAantalNachten > aantalNachten || arrangement.MaxAantalNachten < aantalNachten)
            {
                return false;
            }

            if (start.DayOfWeek == DayOfWeek.Monday && (arrangement.Actiefdagen & 1) != 1)
            {
                return false;
            }

            if (start.DayOfWeek == DayOfWeek.Tuesday && (arrangement.Actiefdagen & 2) != 2)
            {
                return false;
            }

            if (start.DayOfWeek == DayOfWeek.Wednesday && (arrangement.Actiefdagen & 4) != 4)
            {
                return false;
            }

            if (start.DayOfWeek == DayOfWeek.Thursday && (arrangement.Actiefdagen & 8) != 8)
            {
                return false;
            }

            if (start.DayOfWeek == DayOfWeek.Friday && (arrangement.Actiefdagen & 16) != 16)
            {
                return false;
            }

            if (start.DayOfWeek == DayOfWeek.Saturday && (arrangement.Actiefdagen & 32) != 32)
            {
                return false;
            }

            if (start.DayOfWeek == DayOfWeek.Sunday && (arrangement.Actiefdagen & 64) != 64)
            {
                return false;
            }

            return true;
        }


        /// <summary>
        /// Entry point for the request; blocks until HandleInternal has finished.
        /// </summary>
        public void Handle(UpdateBookingPriceTableRequest message)
        {
            AsyncHelpers.RunSync(async () => await HandleInternal(message));
        }

    }
}
