/*
 * Builds a day-by-day table of how much of each extra-cost item is booked against its stock over a
 * date range. Each Handle loads the candidate cost items and then the reservation lines that use
 * them and overlap the range. It creates one CostOutstanding per item per day and adds each line's
 * quantity to every day that line covers. When the request is for a report, reservation
 * placeholders from ICreateReserveringPlaceholders are attached to the days they affect. The async
 * and synchronous handlers run the same steps, but the synchronous one loads its query results
 * with blocking ToList calls.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers
{
    /// <summary>
    /// Serves GetOutstandingCosts through both the async and the synchronous handler interface. It
    /// keeps no state between calls beyond the injected services.
    /// </summary>
    public class GetOutstandingCostsHandler : IHandleAsync<GetOutstandingCosts, List<CostOutstanding>>, IHandle<GetOutstandingCosts, List<CostOutstanding>>
    {
        private readonly IUnitOfWork _unitOfWork;
        /// <summary>
        /// Used only when the request asks for a report, to build the reservation placeholders
        /// attached to each day.
        /// </summary>
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public GetOutstandingCostsHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            this._reserveringPlaceholders = createReserveringPlaceholders;
            this._unitOfWork = unitOfWork;
        }

        /// <summary>
        /// Async entry point. It returns the per-day lines grouped by day, and within each day in
        /// the order the cost items were loaded.
        /// </summary>
        public async Task<List<CostOutstanding>> Handle(GetOutstandingCosts message)
        {
            // Only reservations whose Status is one of these values count towards outstanding
            // quantities.
            var statussen = new[] { 0, 1, 2, 16 };


            var costsQuery = this._unitOfWork.ExtraKosten.AsNoTracking();
            
            costsQuery = costsQuery.Where(k => k.Voorraad != null && k.Voorraad > 0);
            
            
            // This replaces costsQuery instead of extending it. With OnlyWithStock false the stock
            // filter is dropped and only the optional CostGroup filter applies; with OnlyWithStock
            // true the group is ignored.
            if (!message.OnlyWithStock)
            {
                costsQuery = this._unitOfWork.ExtraKosten.AsNoTracking().Where(k => message.CostGroup == null || k.Group == message.CostGroup);
            }

            var costs = await costsQuery.Select(k => new { ID = k.ID, Code = k.Code, Voorraad = k.Voorraad }).ToListAsync();
            // Kept as an in-memory sequence of IDs, so the Contains call on it below becomes an IN
            // list in the generated SQL.
            var costsIdsWithStock = costs.Select(k => k.ID);

            // A line qualifies when either its reservation's arrival-departure span or the line's
            // own KostenVanaf-KostenTotEnMet span reaches into From..Until, with the stored dates
            // truncated to days. A null row date makes its comparison false, so the second branch
            // needs both row dates.
            var stockQuery = from rr in this._unitOfWork.ReserveringRegel.AsNoTracking()
                             join r in this._unitOfWork.Reservering.AsNoTracking() on rr.Reservering equals r.ID
                             where
                             r.IsDeleted == null
                             && rr.Extrakosten != null
                             && costsIdsWithStock.Contains(rr.Extrakosten.Value)
                             && statussen.Contains(r.Status)
                             && (message.ExlcudeReservation == null || r.ID != message.ExlcudeReservation)
                             && ((DbFunctions.TruncateTime(r.Aankomstdatum) <= message.Until && message.From <= DbFunctions.TruncateTime(r.Vertrekdatum))
                             ||
                             (DbFunctions.TruncateTime(rr.KostenVanaf) <= message.Until && message.From <= DbFunctions.TruncateTime(rr.KostenTotEnMet)))
                             
                             select new
                             {
                                 ReserveringID = r.ID,
                                 RowArrival = rr.KostenVanaf,
                                 RowDeparture = rr.KostenTotEnMet,
                                 Arrival = r.Aankomstdatum,
                                 Departure = r.Vertrekdatum,
                                 Extrakosten = rr.Extrakosten,
                                 Aantal = rr.Aantal
                             };

            var stock = await stockQuery.ToListAsync();

            var outstanding = new List<CostOutstanding>();

            var counter = message.From;

            // Example: From 1 March, Until 3 March and two cost items give six lines, each
            // starting with OutStanding 0 and Rest equal to the stock. Each step adds one day to
            // counter, so any time part on From is kept and compared against Until.
            while (counter <= message.Until)
            {
                outstanding.AddRange(costs.Select(k => new CostOutstanding()
                {
                    CostID = k.ID,
                    Date = counter.Date,
                    Stock = k.Voorraad ?? 0,
                    CostCode = k.Code,
                    Rest = k.Voorraad ?? 0
                }));

                counter = counter.AddDays(1);
            }

            var reserveringIds = stock.Select(r => r.ReserveringID).ToList();
            var placeholders = new List<ReserveringPlaceholder>();

            // Placeholders are fetched once for all matching reservation IDs, so the per-line
            // lookup below runs in memory.
            if (message.ForReport)
            {
                placeholders = this._reserveringPlaceholders.CreatePlaceholdersByIds(reserveringIds, false, true, true, false, false);
            }



            foreach (var s in stock)
            {
                // Row dates are used when both are set, and reservation dates only when both row
                // dates are null. A line with just one row date therefore adds to no day.
                var lines = outstanding.Where(r => r.CostID == s.Extrakosten.Value && (
                (s.RowArrival != null && s.RowDeparture != null && (s.RowArrival.Value.Date <= r.Date && s.RowDeparture.Value.Date >= r.Date)) 
                || 
                (s.RowArrival == null && s.RowDeparture == null && s.Arrival.Date <= r.Date && s.Departure.Date >= r.Date))).ToList();

                foreach (var line in lines)
                {
                    // Unless InclArrival is set, the arrival day itself is not counted; the row's
                    // start date is used when present.
                    if (!message.InclArrival && (s.RowArrival ?? s.Arrival).Date == line.Date.Date)
                    {
                        continue;
                    }

                    if (!message.InclDeparture && (s.RowDeparture ?? s.Departure.Date) == line.Date.Date)
                    {
                        continue;
                    }

                    // Rest may go negative: with Stock 10 and lines of 4 and 7 on one day,
                    // OutStanding becomes 11 and Rest becomes -1.
                    line.OutStanding += s.Aantal ?? 0;
                    line.Rest = line.Stock - line.OutStanding;

                    if (message.ForReport)
                    {
                        // A reservation with several lines for the same cost on a day is added to
                        // that day only once. The added placeholder is the first one with a
                        // matching Id, or null when none was created.
                        if (!line.Reservations.Where(r => r.Id == s.ReserveringID).Any())
                        {
                            line.Reservations.Add(placeholders.Where(r => r.Id == s.ReserveringID).FirstOrDefault());
                        }
                    }
                }
            }

            // Days with nothing booked are removed only when OnlyWithStock is false; otherwise the
            // full day-by-item grid is returned.
            if (!message.OnlyWithStock)
            {
                outstanding.RemoveAll(r => r.OutStanding == 0);
            }

            return outstanding;
        }

        /// <summary>
        /// Synchronous twin of the async Handle. Any change to the filtering or counting has to be
        /// made in both so their results stay equal.
        /// </summary>
        List<CostOutstanding> IHandle<GetOutstandingCosts, List<CostOutstanding>>.Handle(GetOutstandingCosts message)
        {
            var statussen = new[] { 0, 1, 2, 16 };

            var costsQuery = this._unitOfWork.ExtraKosten.AsNoTracking();

            // As in the async path, the block below overwrites this stock filter when
            // OnlyWithStock is false.
            costsQuery = costsQuery.Where(k => k.Voorraad != null && k.Voorraad > 0);

            if (!message.OnlyWithStock)
            {
                costsQuery = this._unitOfWork.ExtraKosten.AsNoTracking().Where(k => message.CostGroup == null || k.Group == message.CostGroup);
            }

            var costs = costsQuery.Select(k => new { ID = k.ID, Code = k.Code, Voorraad = k.Voorraad }).ToList();
            var costsIdsWithStock = costs.Select(k => k.ID);

            // Uses the same day-level overlap rule as the async query: the reservation dates, or
            // both row dates, must reach into the requested range.
            var stockQuery = from rr in this._unitOfWork.ReserveringRegel.AsNoTracking()
                             join r in this._unitOfWork.Reservering.AsNoTracking() on rr.Reservering equals r.ID
                             where
                             r.IsDeleted == null
                             && rr.Extrakosten != null
                             && costsIdsWithStock.Contains(rr.Extrakosten.Value)
                             && statussen.Contains(r.Status)
                             && (message.ExlcudeReservation == null || r.ID != message.ExlcudeReservation)
                             && ((DbFunctions.TruncateTime(r.Aankomstdatum) <= message.Until && message.From <= DbFunctions.TruncateTime(r.Vertrekdatum))
                             ||
                             (DbFunctions.TruncateTime(rr.KostenVanaf) <= message.Until && message.From <= DbFunctions.TruncateTime(rr.KostenTotEnMet)))

                             select new
                             {
                                 ReserveringID = r.ID,
                                 RowArrival = rr.KostenVanaf,
                                 RowDeparture = rr.KostenTotEnMet,
                                 Arrival = r.Aankomstdatum,
                                 Departure = r.Vertrekdatum,
                                 Extrakosten = rr.Extrakosten,
                                 Aantal = rr.Aantal
                             };

            var stock = stockQuery.ToList();

            var outstanding = new List<CostOutstanding>();

            var counter = message.From;

            // Builds the empty grid, with one line per cost item per day from From to Until
            // inclusive.
            while (counter <= message.Until)
            {
                outstanding.AddRange(costs.Select(k => new CostOutstanding()
                {
                    CostID = k.ID,
                    Date = counter.Date,
                    Stock = k.Voorraad ?? 0,
                    CostCode = k.Code,
                    Rest = k.Voorraad ?? 0
                }));

                counter = counter.AddDays(1);
            }

            var reserveringIds = stock.Select(r => r.ReserveringID).ToList();
            var placeholders = new List<ReserveringPlaceholder>();

            if (message.ForReport)
            {
                placeholders = this._reserveringPlaceholders.CreatePlaceholdersByIds(reserveringIds, false, true, true, false, false);
            }

            foreach (var s in stock)
            {
                var lines = outstanding.Where(r => r.CostID == s.Extrakosten.Value && (
                (s.RowArrival != null && s.RowDeparture != null && (s.RowArrival.Value.Date <= r.Date && s.RowDeparture.Value.Date >= r.Date))
                ||
                (s.RowArrival == null && s.RowDeparture == null && s.Arrival.Date <= r.Date && s.Departure.Date >= r.Date))).ToList();

                foreach (var line in lines)
                {
                    if (!message.InclArrival && (s.RowArrival ?? s.Arrival).Date == line.Date.Date)
                    {
                        continue;
                    }

                    // Unless InclDeparture is set, the departure day is skipped. This uses the
                    // row's end date when present, else the reservation's departure date.
                    if (!message.InclDeparture && (s.RowDeparture ?? s.Departure.Date) == line.Date.Date)
                    {
                        continue;
                    }

                    line.OutStanding += s.Aantal ?? 0;
                    // Rest is recomputed after every addition, so it always equals Stock minus the
                    // running OutStanding.
                    line.Rest = line.Stock - line.OutStanding;

                    if (message.ForReport)
                    {
                        if (!line.Reservations.Where(r => r.Id == s.ReserveringID).Any())
                        {
                            line.Reservations.Add(placeholders.Where(r => r.Id == s.ReserveringID).FirstOrDefault());
                        }
                    }
                }
            }

            if (!message.OnlyWithStock)
            {
                // Leaves only the item-days that at least one counted line added a quantity to.
                outstanding.RemoveAll(r => r.OutStanding == 0);
            }

            return outstanding;
        }
    }
}
