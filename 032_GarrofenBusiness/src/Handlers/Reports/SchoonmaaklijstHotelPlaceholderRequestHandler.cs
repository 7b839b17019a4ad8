/*
 * Builds a day-by-day hotel cleaning list. For every date from DatumVan to DatumTot it produces
 * one SchoonmaaklijstHotelPlaceholder per accommodation that has an arrival, a departure or, when
 * stays are included, a scheduled stay clean. Handle first queries the ids of reservations with
 * one of four statuses whose dates touch the range, and turns them into ReserveringPlaceholder
 * objects through ICreateReserveringPlaceholders. It then walks each day in memory, re-selecting
 * the active reservations and filling per-accommodation counts, guests, blocking flags and
 * extra-cost counts. Extra-cost details come from IKostenPlaceholderHelper, and the finished list
 * is sorted so rooms with both arrivals and departures come first.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.Entity;
using Garrofen.Messaging.Interfaces;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Data.Models;

namespace Garrofen.Business.Handlers.Reports
{
    public class SchoonmaaklijstHotelPlaceholderRequestHandler : IHandle<SchoonmaaklijstHotelPlaceholderRequest, List<SchoonmaaklijstHotelPlaceholder>>
    {
        /// <summary>
        /// Gives access to the reservation, reservation line and extra-cost sets, all read without
        /// change tracking.
        /// </summary>
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;
        private readonly IAccommodatiePlaceholderHelper _accommodatiePlaceholderHelper;
        private readonly IKostenPlaceholderHelper _kostenPlaceholderHelper;

        /// <summary>
        /// All four dependencies are stored as given; Handle uses every one of them.
        /// </summary>
        public SchoonmaaklijstHotelPlaceholderRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders reserveringPlaceholders, IAccommodatiePlaceholderHelper accommodatiePlaceholderHelper, IKostenPlaceholderHelper kostenPlaceholderHelper)
        {
            _kostenPlaceholderHelper = kostenPlaceholderHelper;
            _accommodatiePlaceholderHelper = accommodatiePlaceholderHelper;
            _unitOfWork = unitOfWork;
            _reserveringPlaceholders = reserveringPlaceholders;
        }

        public List<SchoonmaaklijstHotelPlaceholder> Handle(SchoonmaaklijstHotelPlaceholderRequest message)
        {
            // Only reservations in these four statuses are listed; the queries below also drop any
            // reservation whose IsDeleted is set.
            var statussesToFilter = new int[] { (int)ReserveringStatus.Bevestiging, (int)ReserveringStatus.Reservering, (int)ReserveringStatus.Factuur, (int)ReserveringStatus.DeelFactuur };

            // Load reservering id's
            var reserveringIds = new List<int>();
            if (message.OpAankomst)
            {
                // The join yields one row per reservation line, so an id appears once for each
                // matching line. The test keeps reservations that arrive in the range, or that
                // have a line whose KostenVanaf falls in it. TruncateTime makes every bound
                // compare by calendar day in the database, and both ends are inclusive.
                var reservercount = _unitOfWork.Reservering.AsNoTracking().Join(_unitOfWork.ReserveringRegel.AsNoTracking(), r => r.ID, rr => rr.Reservering, (r, rr) => new { r, rr }).Where(h => ((DbFunctions.TruncateTime(h.r.Aankomstdatum) >= DbFunctions.TruncateTime(message.DatumVan) && DbFunctions.TruncateTime(h.r.Aankomstdatum) <= DbFunctions.TruncateTime(message.DatumTot)) ||
                                                                                                                                                               (DbFunctions.TruncateTime(h.rr.KostenVanaf) >= DbFunctions.TruncateTime(message.DatumVan) && DbFunctions.TruncateTime(h.rr.KostenVanaf) <= DbFunctions.TruncateTime(message.DatumTot))) &&
                                                                                                                                                               statussesToFilter.Contains(h.r.Status) && h.r.IsDeleted == null).Select(h => h.r.ID).ToList();
                // Ids are appended without removing repeats, so one reservation can be listed by
                // several of these queries.
                reserveringIds.AddRange(reservercount);
            }
            if (message.OpVertrek)
            {
                // This mirrors the arrival query but uses Vertrekdatum and the line's
                // KostenTotEnMet, selecting reservations that leave in the range.
                var reservercount = _unitOfWork.Reservering.AsNoTracking().Join(_unitOfWork.ReserveringRegel.AsNoTracking(), r => r.ID, rr => rr.Reservering, (r, rr) => new { r, rr }).Where(h => ((DbFunctions.TruncateTime(h.r.Vertrekdatum) >= DbFunctions.TruncateTime(message.DatumVan) && DbFunctions.TruncateTime(h.r.Vertrekdatum) <= DbFunctions.TruncateTime(message.DatumTot))
                                                                                                                                                                                                               ||
                                                                                                                                                                                                               (DbFunctions.TruncateTime(h.rr.KostenTotEnMet) >= DbFunctions.TruncateTime(message.DatumVan) && DbFunctions.TruncateTime(h.rr.KostenTotEnMet) <= DbFunctions.TruncateTime(message.DatumTot))) &&
                                                                                                                                                                                                               statussesToFilter.Contains(h.r.Status) && h.r.IsDeleted == null).Select(h => h.r.ID).ToList();
                reserveringIds.AddRange(reservercount);
            }
            if (message.IncludeStays && message.SchoonmaaklijstInterval != 0)
            {
                // This is an overlap test: a stay matches when it starts on or before DatumTot and
                // ends on or after DatumVan. For example, a stay from 3 to 10 Jan matches a range
                // of 5 to 6 Jan because 3 <= 6 and 10 >= 5.
                var reservercount = _unitOfWork.Reservering.AsNoTracking().Join(_unitOfWork.ReserveringRegel.AsNoTracking(), r => r.ID, rr => rr.Reservering, (r, rr) => new { r, rr }).Where(h => ((DbFunctions.TruncateTime(h.r.Aankomstdatum) <= DbFunctions.TruncateTime(message.DatumTot) && DbFunctions.TruncateTime(h.r.Vertrekdatum) >= DbFunctions.TruncateTime(message.DatumVan))
                                                                                                                                                                                                               ||
                                                                                                                                                                                                               (DbFunctions.TruncateTime(h.rr.KostenVanaf) <= DbFunctions.TruncateTime(message.DatumTot) && DbFunctions.TruncateTime(h.rr.KostenTotEnMet) >= DbFunctions.TruncateTime(message.DatumVan))) &&
                                                                                                                                                                                                               statussesToFilter.Contains(h.r.Status) && h.r.IsDeleted == null).Select(h => h.r.ID).ToList();
                reserveringIds.AddRange(reservercount);
            }

            // Create placholders
            var reserveringen = _reserveringPlaceholders.CreatePlaceholdersByIds(reserveringIds, false, false, !message.MetBlokkeringen);
            // All extra-cost types are loaded once here, so the per-item lookups below run in
            // memory.
            var extraKostenTypes = _unitOfWork.ExtraKosten.AsNoTracking().ToList();

            var result = new List<SchoonmaaklijstHotelPlaceholder>();

            // The loop starts at midnight of DatumVan. It compares each day's midnight with
            // DatumTot, so the day DatumTot falls on is always included.
            var currentDate = message.DatumVan.Date;

            while (currentDate.Date <= message.DatumTot)
            {
                var activeReserveringen = new List<ReserveringPlaceholder>();

                if (message.OpAankomst)
                {
                    // Each mode re-selects, for this one day, the reservations it matched in the
                    // query. A reservation matched by more than one mode is added once per mode.
                    var activeReserveringenObAankomst = reserveringen.Where(r => r.Aankomstdatum.Date == currentDate.Date || r.ReserveringRegels.Any(rr => rr.KostenVanaf.HasValue && rr.KostenVanaf.Value.Date == currentDate.Date)).ToList();
                    activeReserveringen.AddRange(activeReserveringenObAankomst);
                }
                if (message.OpVertrek)
                {
                    var activeReserveringenObVertrek = reserveringen.Where(r => r.Vertrekdatum.Date == currentDate.Date || r.ReserveringRegels.Any(rr => rr.KostenTotEnMet.HasValue && rr.KostenTotEnMet.Value.Date == currentDate.Date)).ToList();
                    activeReserveringen.AddRange(activeReserveringenObVertrek);
                }
                if (message.IncludeStays && message.SchoonmaaklijstInterval != 0)
                {
                    // Because && binds tighter than ||, a reservation counts when today lies
                    // strictly between its arrival and departure, or when any of its lines has a
                    // cost period that spans today.
                    var activeReserveringenObOverstay = reserveringen.Where(r => r.Aankomstdatum.Date < currentDate.Date && r.Vertrekdatum.Date > currentDate.Date || r.ReserveringRegels.Any(rr => rr.KostenVanaf.HasValue && rr.KostenVanaf.Value.Date < currentDate.Date && rr.KostenTotEnMet.HasValue && rr.KostenTotEnMet.Value > currentDate.Date)).ToList();
                    activeReserveringen.AddRange(activeReserveringenObOverstay);
                }

                // Fetch accommodaties
                var accommodaties = activeReserveringen.SelectMany(r => r.ReserveringRegels.Where(rr => rr.Accommodatie != null).Select(rr => rr.Accommodatie)).GroupBy(p => p.Id).Select(g => g.First()).ToList();

                DateTime? kostenVanaf;
                DateTime? kostenTotEnMet;
                // Each accommodation gets one item. Its fields are assigned, not summed, so when
                // several reservations share the accommodation on one day, the last reservation
                // handled in each role decides the values.
                foreach (var acc in accommodaties)
                {
                    var item = new SchoonmaaklijstHotelPlaceholder();
                    var reserveringPlaceholders = activeReserveringen.Where(r => r.ReserveringRegels.Any(rr => rr.Accommodatie != null && rr.Accommodatie.Id == acc.Id));
                    foreach (var reservering in reserveringPlaceholders)
                    {
                        // These are reset for each reservation so that dates from one booking do
                        // not carry over to the next.
                        kostenVanaf = new DateTime?();
                        kostenTotEnMet = new DateTime?();

                        foreach (var rr in reservering.ReserveringRegels)
                        {
                            if (rr.Accommodatie != null)
                            {
                                if (acc.Id == rr.Accommodatie.Id)
                                {
                                    // Across the lines for this accommodation, the last line that
                                    // has a KostenVanaf wins. For lines with 3 Jan then 5 Jan,
                                    // kostenVanaf ends as 5 Jan. The checks below only see the
                                    // dates set by lines processed so far.
                                    DateTime? nullable = rr.KostenVanaf;
                                    if (nullable.HasValue)
                                    {
                                        nullable = rr.KostenVanaf;
                                        kostenVanaf = new DateTime?(nullable.Value);
                                    }
                                }
                                if (acc.Id == rr.Accommodatie.Id)
                                {
                                    DateTime? nullable = rr.KostenTotEnMet;
                                    if (nullable.HasValue)
                                    {
                                        nullable = rr.KostenTotEnMet;
                                        kostenTotEnMet = new DateTime?(nullable.Value);
                                    }
                                }

                                // The traveller clause does not look at the line's accommodation,
                                // so a traveller leaving today sets VertrekIsBlocked from every
                                // line that has an accommodation. The continue skips the arrival
                                // and stay checks, so a departure takes precedence and each line
                                // sets at most one flag.
                                if ((acc.Id == rr.Accommodatie.Id && currentDate.Date == kostenTotEnMet.GetValueOrDefault(reservering.Vertrekdatum).Date) || reservering.Reizigers.Any(r => r.Vertrek.GetValueOrDefault() == currentDate.Date))
                                {
                                    item.VertrekIsBlocked = rr.IsBlocked;
                                    continue;
                                }
                                // When no cost start is known yet, the reservation's Aankomstdatum
                                // stands in for it. The blocked flag of the last qualifying line
                                // remains.
                                if ((acc.Id == rr.Accommodatie.Id && currentDate.Date == kostenVanaf.GetValueOrDefault(reservering.Aankomstdatum).Date) || reservering.Reizigers.Any(r => r.Aankomst.GetValueOrDefault() == currentDate.Date))
                                {
                                    item.AankomstIsBlocked = rr.IsBlocked;
                                    continue;
                                }
                                // A stay day lies strictly between the start and end dates, either
                                // of this accommodation's cost period or of any traveller's own
                                // dates.
                                if ((acc.Id == rr.Accommodatie.Id && currentDate.Date != kostenVanaf.GetValueOrDefault(reservering.Aankomstdatum).Date && currentDate.Date != kostenTotEnMet.GetValueOrDefault(reservering.Vertrekdatum).Date && kostenVanaf.GetValueOrDefault(reservering.Aankomstdatum).Date < currentDate.Date && kostenTotEnMet.GetValueOrDefault(reservering.Vertrekdatum).Date > currentDate.Date) || reservering.Reizigers.Any(r => currentDate.Date != r.Aankomst.GetValueOrDefault().Date && currentDate.Date != r.Vertrek.GetValueOrDefault().Date && r.Aankomst.GetValueOrDefault().Date < currentDate.Date && r.Vertrek.GetValueOrDefault().Date > currentDate.Date))
                                {
                                    item.AanwezigIsBlocked = rr.IsBlocked;
                                }
                            }
                        }

                        // When no line for this accommodation carries cost dates, the
                        // reservation's own arrival and departure are used for the rest of the
                        // loop.
                        if (!kostenVanaf.HasValue)
                        {
                            kostenVanaf = new DateTime?(reservering.Aankomstdatum);
                        }
                        if (!kostenTotEnMet.HasValue)
                        {
                            kostenTotEnMet = new DateTime?(reservering.Vertrekdatum);
                        }

                        // A stay clean falls on every interval-th day counted from kostenVanaf.
                        // With an interval of 3 and a start of 1 Jan, 4 Jan gives 3 % 3 == 0 and
                        // is a clean day, while 5 Jan gives 4 % 3 == 1 and is not. The arrival day
                        // itself gives 0, so it also qualifies.
                        var isOverstay = message.IncludeStays && message.SchoonmaaklijstInterval != 0 && (int)(currentDate.Date - kostenVanaf.Value.Date).TotalDays % message.SchoonmaaklijstInterval == 0;

                        // This reads as ((arrival or clean day) and not the departure day) or
                        // departure-only mode. In departure-only mode the block is always entered.
                        if ((currentDate.Date == kostenVanaf.Value.Date || isOverstay) && currentDate.Date != kostenTotEnMet.Value.Date || message.OpVertrek && !message.OpAankomst)
                        {
                            // Each count comes from the first line whose extra-cost code equals
                            // the matching entry in KostenGroepen. When KostenGroepen has fewer
                            // entries, ElementAtOrDefault returns the default value, and the count
                            // is 0 unless a code equals that default.
                            var rr1 = reservering.ReserveringRegels.FirstOrDefault(rr => rr.ExtraKosten != null && rr.ExtraKosten.Code == message.KostenGroepen.ElementAtOrDefault(0));
                            item.Extrakosten1Count = rr1 == null ? 0 : rr1.Aantal.Value;
                            var rr2 = reservering.ReserveringRegels.FirstOrDefault(rr => rr.ExtraKosten != null && rr.ExtraKosten.Code == message.KostenGroepen.ElementAtOrDefault(1));
                            item.Extrakosten2Count = rr2 == null ? 0 : rr2.Aantal.Value;
                            var rr3 = reservering.ReserveringRegels.FirstOrDefault(rr => rr.ExtraKosten != null && rr.ExtraKosten.Code == message.KostenGroepen.ElementAtOrDefault(2));
                            item.Extrakosten3Count = rr3 == null ? 0 : rr3.Aantal.Value;

                            if (currentDate.Date == kostenVanaf.Value.Date || reservering.Reizigers.Any(r => r.Aankomst.GetValueOrDefault() == currentDate.Date))
                            {
                                // On an arrival day, the arriving person count and the customer
                                // and reservation behind it are recorded.
                                item.AantalAankomst = reservering.AantalPersonenForAankomstAccommodation(acc.Id, currentDate.Date, kostenVanaf.Value.Date);
                                item.KlantPlaceholderAankomst = reservering.Klant;
                                item.ReserveringPlaceholderAankomst = reservering;
                            }
                            if (isOverstay)
                            {
                                // This check is narrower than isOverstay. It needs today strictly
                                // inside the cost period, or a traveller strictly inside their own
                                // dates who is either assigned to this accommodation or has no
                                // accommodation set.
                                if (currentDate.Date != kostenVanaf.Value.Date && currentDate.Date != kostenTotEnMet.Value.Date && kostenVanaf.Value.Date < currentDate.Date && kostenTotEnMet.Value.Date > currentDate.Date || reservering.Reizigers.Any(r => (!r.Accommodatie.HasValue || r.Accommodatie.Value == acc.Id) && currentDate.Date != r.Aankomst.GetValueOrDefault().Date && currentDate.Date != r.Vertrek.GetValueOrDefault().Date && r.Aankomst.GetValueOrDefault().Date < currentDate.Date && r.Vertrek.GetValueOrDefault().Date > currentDate.Date))
                                {
                                    // Remaining nights count from today to the end of the period.
                                    // For example, an end on 10 Jan seen on 7 Jan gives 3.
                                    item.ResterendeNachten = (int)(kostenTotEnMet.Value.Date - currentDate.Date).TotalDays;
                                    item.HuidigeBezetting = reservering.AantalPersonenForHuidigAccommodation(acc.Id, currentDate.Date, kostenVanaf.Value.Date, kostenTotEnMet.Value.Date);
                                    item.KlantPlaceholderHuidig = reservering.Klant;
                                    item.ReserveringPlaceholderHuidig = reservering;
                                }
                            }
                        }

                        // Departures are checked outside the block above, so a departure day is
                        // filled in even when that block was skipped.
                        if (currentDate.Date == kostenTotEnMet.Value.Date || reservering.Reizigers.Any(r => r.Vertrek.GetValueOrDefault() == currentDate.Date))
                        {
                            item.AantalVertrek = reservering.AantalPersonenForVertrekAccommodation(acc.Id, currentDate.Date, kostenTotEnMet.Value.Date);
                            item.KlantPlaceholderVertrek = reservering.Klant;
                            item.ReserveringPlaceholderVertrek = reservering;
                        }
                        // Set for each reservation processed. The null check below therefore
                        // requires that at least one reservation was processed for this
                        // accommodation.
                        item.Accommodatie = acc;
                    }

                    // Fetch additional information
                    item.Extrakosten1 = _kostenPlaceholderHelper.LoadKosten(new KostenPlaceholder(), extraKostenTypes.FirstOrDefault(e => e.Code == message.KostenGroepen.ElementAtOrDefault(0)), 1L);
                    item.Extrakosten2 = _kostenPlaceholderHelper.LoadKosten(new KostenPlaceholder(), extraKostenTypes.FirstOrDefault(e => e.Code == message.KostenGroepen.ElementAtOrDefault(1)), 1L);
                    item.Extrakosten3 = _kostenPlaceholderHelper.LoadKosten(new KostenPlaceholder(), extraKostenTypes.FirstOrDefault(e => e.Code == message.KostenGroepen.ElementAtOrDefault(2)), 1L);

                    item.PlaceholderDate = currentDate;
                    if (item.Accommodatie != null)
                    {
                        // Items with no arrival, departure or current occupancy are dropped, so an
                        // accommodation with none of these on a day does not appear.
                        if (item.AantalAankomst > 0 || item.AantalVertrek > 0 || item.HuidigeBezetting > 0)
                        {
                            result.Add(item);
                        }
                    }
                }
                currentDate = currentDate.AddDays(1);
            }


            // The sort key is arrivals times departures, so only items with both are ranked by
            // size. For example, 2 x 3 = 6 sorts before 1 x 4 = 4, while items with only one of
            // the two score 0 and keep their day order, since OrderByDescending is stable.
            result = result.OrderByDescending(s => s.AantalAankomst * s.AantalVertrek).ToList();

            // A new list is returned, separate from the sorted one.
            return result.ToList();
        }
    }
}
