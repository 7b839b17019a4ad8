/*
 * Builds a pickup report for each reservation group. For every day of the requested stay range, it
 * sums rented nights and excl.-VAT revenue from the fetched reservations, splits off the part
 * booked (or cancelled) within the reference window, and derives occupation, ADR and RevPAR.
 * Accommodations and reservations are loaded once through GetBoekingsstandHandler helpers and
 * shared by all groups. Each group keeps only the lines on its own accommodations.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers.Reports;

public partial class GetPickupReportHandler : IHandle<GetPickupReportRequest, List<Pickup>>
{
    public GetPickupReportHandler(IUnitOfWork unitOfWork)
    {
        _unitOfWork = unitOfWork;
    }

    private Garrofen.Data.Interfaces.IUnitOfWork _unitOfWork;

    /// <summary>
    /// Per group, each night from From up to Until: the rented nights and rent (excl. VAT) of the
    /// confirmed and invoiced bookings made up to PeildatumTotenMet, and the pickup part of them
    /// booked from PeildatumVanaf (OnlyPickup: that part only). With cancellations the cancelled
    /// nights and their rent, the pickup part cancelled in the reference range.
    /// </summary>
    public List<Pickup> Handle(GetPickupReportRequest message)
    {
        // boekTot is one day past PeildatumTotenMet and serves as an exclusive bound, so a booking
        // made at any time on that last date still counts: a reference end of 10 March gives the
        // test Datum < 11 March.
        DateTime van = message.From.Date, boekVan = message.PeildatumVanaf.Date, boekTot = message.PeildatumTotenMet.Date.AddDays(1);
        // Inclusive day count: From 1 Jan and Until 3 Jan gives 2 + 1 = 3 days, with day indexes 0
        // to 2.
        int dagen = (message.Until.Date - van).Days + 1;
        var accommodaties = GetBoekingsstandHandler.Accommodaties(_unitOfWork, null, false, null);
        var statussen = new List<int> { 1, 2, 16 };
        // Cancelled reservations are fetched only when cancellations are requested, so otherwise
        // the geannuleerd branch below is never reached.
        if (message.WithCancellation) statussen.Add((int)ReserveringStatus.Annulering);
        // The stay bound van.AddDays(dagen) is the day after Until, and the last argument passes
        // the raw reference end date rather than boekTot.
        var reserveringen = GetBoekingsstandHandler.Reserveringen(_unitOfWork, accommodaties.Select(a => a.ID).ToList(), statussen, van, van.AddDays(dagen), message.PeildatumTotenMet);
        var result = new List<Pickup>();
        // Groups flagged IsObject are skipped, and the rest appear in the result in SortNumber
        // order.
        foreach (var groep in _unitOfWork.ReserveringGroep.AsNoTracking().Where(g => !g.IsObject).OrderBy(g => g.SortNumber).ToList())
        {
            var ids = accommodaties.Where(a => a.ReserveringGroepID == groep.ID).Select(a => a.ID).ToList();
            var pickup = new Pickup { From = van, Until = message.Until.Date, GroepNaam = groep.Naam, GroupID = groep.ID, AantalObjecten = ids.Count };
            // There is one PickupDay per date, in order, so a list index equals the number of days
            // from van. The monthly target is spread evenly over the month, so a target of 3100 in
            // a 31-day month gives 100 per day.
            for (var d = van; d < van.AddDays(dagen); d = d.AddDays(1))
                pickup.Pickups.Add(new PickupDay { Year = d.Year, Month = d.Month, Day = d.Day, Target = GetBoekingsstandHandler.Target(groep, d.Year, d.Month) / DateTime.DaysInMonth(d.Year, d.Month) });
            foreach (var r in reserveringen)
            {
                bool geannuleerd = r.Status == (int)ReserveringStatus.Annulering;
                // A cancellation counts as pickup by its cancellation date and any other
                // reservation by its booking date, both tested against the half-open range boekVan
                // to boekTot.
                bool nieuw = geannuleerd ? r.Annuleringdatum >= boekVan && r.Annuleringdatum < boekTot : r.Datum >= boekVan && r.Datum < boekTot;
                if (message.OnlyPickup && !nieuw) continue;
                // Only accommodation lines on this group's accommodations count, and each such
                // line adds every stay part of the reservation, so two matching lines double the
                // nights.
                foreach (var regel in r.ReserveringRegel.Where(x => x.RegelSoort == RegelSoort.Accommodatie && x.Accommodatie != null && ids.Contains(x.Accommodatie.Value)))
                    foreach (var deel in GetBoekingsstandHandler.Delen(r, DateType.StayDate))
                    {
                        // Parts dated outside the report range are dropped by index, and
                        // deel.Item2 scales the line's excl.-VAT price for that part.
                        int i = (deel.Item1 - van).Days;
                        if (i < 0 || i >= dagen) continue;
                        var dag = pickup.Pickups[i];
                        var bedrag = regel.PrijsExclusief * deel.Item2;
                        if (geannuleerd)
                        {
                            dag.CanceledOriginal += 1; dag.CanceledAmount += bedrag;
                            if (nieuw) { dag.CanceledOriginalPickup += 1; dag.CanceledAmountPickup += bedrag; }
                        }
                        else
                        {
                            dag.RentNights++; dag.Revenue += bedrag;
                            if (nieuw) { dag.RentNightsPickup++; dag.RevenuePickup += bedrag; }
                        }
                    }
            }
            foreach (var dag in pickup.Pickups)
            {
                // Each average guards against division by zero. For example, 6 rented nights over
                // 8 objects gives occupation 0.75, and revenue 600 gives ADR 100 and RevPAR 75.
                dag.Occupation = ids.Count == 0 ? 0 : (decimal)dag.RentNights / ids.Count;
                dag.ADR = dag.RentNights == 0 ? 0 : dag.Revenue / dag.RentNights;
                dag.REVPAR = ids.Count == 0 ? 0 : dag.Revenue / ids.Count;
            }
            result.Add(pickup);
        }
        return result;
    }
}
