/*
 * Builds a day-by-day report, from message.From to message.Until, of how many units of each
 * extra-cost item are booked against its stock. It loads the cost items in the requested groups,
 * then the reservation lines joined to their non-deleted reservations whose status is in a fixed
 * set and whose dates overlap the range. Each day is first filled with every cost item at full
 * stock. Each line then adds its quantity to the matching days and attaches reservation
 * placeholders. Finally each day drops entries with nothing outstanding and collects its distinct
 * reservations.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;

namespace Garrofen.Business.Handlers
{
    public class GetOutstandingCostsV2Handler : IHandle<GetOutstandingCostsV2, List<CostOutstandingReport>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;

        public GetOutstandingCostsV2Handler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders createReserveringPlaceholders)
        {
            _reserveringPlaceholders = createReserveringPlaceholders;
            _unitOfWork = unitOfWork;
        }

        public List<CostOutstandingReport> Handle(GetOutstandingCostsV2 message)
        {
            // Only reservations whose Status is one of these values are counted.
            var statussen = new[] { 0, 1, 2, 16, 10, 9 };
            IQueryable<Data.Models.ExtraKosten> kosten = _unitOfWork.ExtraKosten.AsNoTracking();

            // An empty CostGroup selects only cost items with no group (null or empty string), not
            // every item.
            if (message.CostGroup.Count == 0)
            {
                kosten = kosten.Where(k => k.Group == null || k.Group == "");
            }
            else
            {
                kosten = kosten.Where(k => message.CostGroup.Contains(k.Group));
            }

            // Each of these items becomes one row on every day, so the report starts with days ×
            // items rows.
            var stockItems = kosten.Select(k => new { k.ID, k.Code, k.Voorraad }).ToList();
            var reserveringsregels = _unitOfWork.ReserveringRegel.AsNoTracking();
            var reserveringen = _unitOfWork.Reservering.AsNoTracking();

            // A line qualifies if either the reservation's arrival–departure span or the line's
            // own KostenVanaf–KostenTotEnMet span overlaps From–Until, comparing dates only; with
            // From on the 3rd, a stay from the 1st to the 3rd still matches.
            var extrakosten = reserveringsregels.Join(reserveringen, rr => rr.Reservering, r => r.ID, (rr, r) => new { rr, r })
                .Where(l => l.r.IsDeleted == null)   
                .Where(l => l.rr.Extrakosten != null && statussen.Contains(l.r.Status) &&
                            ((DbFunctions.TruncateTime(l.r.Aankomstdatum) <= message.Until && DbFunctions.TruncateTime(l.r.Vertrekdatum) >= message.From) ||
                            (DbFunctions.TruncateTime(l.rr.KostenVanaf) <= message.Until && DbFunctions.TruncateTime(l.rr.KostenTotEnMet) >= message.From))
                ).Select(r => new { ReserveringID = r.r.ID, RowArrival = r.rr.KostenVanaf,  RowDeparture = r.rr.KostenTotEnMet, Arrival = r.r.Aankomstdatum, Departure = r.r.Vertrekdatum, r.rr.Extrakosten, r.rr.Aantal }).ToList();

            var report = new List<CostOutstandingReport>();

            var currentDate = message.From;
            // An id repeats when a reservation has several qualifying lines.
            var data = extrakosten.Select(r => r.ReserveringID).ToList();
            var placeholder = new List<ReserveringPlaceholder>();

            placeholder = _reserveringPlaceholders.CreatePlaceholdersByIds(data, false, true, true, false, false);

            CostOutstandingReport kst = null;

            // The range is inclusive, so From equal to Until gives one day, and From after Until
            // gives an empty report.
            while (currentDate <= message.Until)
            {
                kst = new CostOutstandingReport();
                kst.Date = currentDate.Date;

                foreach (var s in stockItems)
                {
                    kst.OutstandingCosts.Add(new CostOutstandingV2()
                    {
                        CostID = s.ID,
                        Date = currentDate.Date,
                        Stock = s.Voorraad.GetValueOrDefault(),
                        CostCode = s.Code,
                        Rest = s.Voorraad.GetValueOrDefault()

                    });
                }

                report.Add(kst);

                currentDate = currentDate.AddDays(1);
            }

            foreach (var stock in extrakosten)
            {
                // The line's own dates apply only when both are set. A line with just one of them
                // set matches no day. Lines for cost items outside the selected groups find no
                // rows here and add nothing.
                var outstanding = report.SelectMany(r => r.OutstandingCosts).Where(r =>
               r.CostID == stock.Extrakosten.Value
            && ((stock.RowArrival.HasValue && stock.RowDeparture.HasValue && stock.RowArrival.Value.Date <= r.Date && stock.RowDeparture.Value.Date >= r.Date) || (!stock.RowArrival.HasValue && !stock.RowDeparture.HasValue && stock.Arrival.Date <= r.Date && stock.Departure.Date >= r.Date))).ToList();

                foreach (var o in outstanding)
                {
                    // Skipping the arrival or departure day uses the line's date when present,
                    // otherwise the reservation's.
                    if (message.InclArrival == false && (stock.RowArrival ?? stock.Arrival).Date == o.Date.Date)
                    {
                        continue;
                    }

                    if (message.InclDeparture == false && (stock.RowDeparture ?? stock.Departure).Date == o.Date.Date)
                    {
                        continue;
                    }

                    // Rest can go negative; with Stock 5 and two lines of 3, OutStanding becomes 6
                    // and Rest becomes -1.
                    o.OutStanding += stock.Aantal.GetValueOrDefault();
                    o.Rest = o.Stock - o.OutStanding;

                    var existingReserves = o.Reservations;

                    // Attaches a reservation once per day and item, even when several of its lines
                    // count there.
                    if (!existingReserves.Where(r => r.Id == stock.ReserveringID).Any())
                    {
                        o.Reservations.Add(placeholder.Where(r => r.Id == stock.ReserveringID).FirstOrDefault());
                    }

                    // The guest totals are recomputed from the whole attached list, so they count
                    // distinct reservations, not line quantities.
                    o.Adult = o.Reservations.Sum(r => r.AantalVolwassen);
                    o.Child = o.Reservations.Sum(r => r.AantalKind);
                    o.Youth = o.Reservations.Sum(r => r.AantalJongeren);
                    o.Baby = o.Reservations.Sum(r => r.AantalBaby);
                    o.Senior = o.Reservations.Sum(r => r.AantalSenior);

                    foreach (var res in o.Reservations)
                    {
                        // Placeholders are shared across days and items, so this filter reruns on
                        // the same objects. With an empty CostGroup it keeps all extra-cost lines.
                        res.ReserveringRegels = res.ReserveringRegels.Where(r => r.RegelSoort == Data.Models.RegelSoort.ExtraKosten && r.ExtraKosten != null && (message.CostGroup.Count == 0 || message.CostGroup.Contains(r.ExtraKosten.Groep))).ToList();
                    }
                }
            }

            foreach (var rep in report)
            {
                // This also removes items whose only matches fell on skipped arrival or departure
                // days.
                rep.OutstandingCosts.RemoveAll(r => r.OutStanding == 0);
                // The entries draw from one placeholder list, so a reservation booked for several
                // items appears once per day.
                rep.Reservations = rep.OutstandingCosts.SelectMany(c => c.Reservations).Distinct().ToList();
            }

            return report;
        }
    }
}
