/*
 * Picks promotional arrangements for a set of reservation lines and prices them against the
 * booking-price rows of the booked accommodations. GetValid loads the price rows that touch the
 * stay, the arrangements linked to those accommodations whose windows fit, and each arrangement's
 * extra-cost entries, then crosses every cost entry with every price row. Each pair is filtered by
 * arrangement type, night limits and departure-day and discount flags, then valued by its
 * ArrangementOp rule, with tax taken from a matching stock entry. Qualifying pairs add costs to
 * the reservation lines. At the end the pair with the lowest OnderAanbod keeps its cost, tax and
 * arrangement ID, and the other lines are reset.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using static Garrofen.Data.Models.Extensions;
using Garrofen.ReserveringsProgramma.Controllers;
using Garrofen.Shared;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Models;

namespace Garrofen.Business.Helpers
{
    /// <summary>
    /// Holds no state: both members are static and share data only through the unit of work and the
    /// reservation lines passed in.
    /// </summary>
    public class ArrangementHelper
    {
        /// <summary>
        /// Blocking twin of GetValid, for callers that cannot await.
        /// </summary>
        public static List<(Arrangement Arrangement, ReserveringRegel Reserveringregel)> GetValidSynced(DateTime aankomstdatum, DateTime vertrekdatum,
            ReserveringRegel[] reserveringRegels, int aantalPersonen, List<CostOutstanding> voorraad, IUnitOfWork unitOfWork, bool isVertrekdagEnabled)
        {
            // Task.Run starts GetValid on a thread-pool thread without the caller's
            // synchronization context, so blocking on GetResult does not wait on a context the
            // caller itself occupies; GetAwaiter().GetResult() rethrows the original exception
            // rather than an AggregateException.
            return Task.Run(() => GetValid(aankomstdatum, vertrekdatum, reserveringRegels, aantalPersonen, voorraad, unitOfWork, isVertrekdagEnabled)).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Returns the (arrangement, reservation line) pairs that qualified. As side effects it
        /// writes ArrangementKosten, ArrangementTax and ArrangementIDID on the given lines and
        /// KortingspercentageBedrag on the loaded arrangements. Costs are added with += onto what
        /// the lines already hold, so values present before the call take part in the totals. An
        /// empty list comes back when no pair produced a positive value.
        /// </summary>
        public static async Task<List<(Arrangement Arrangement, ReserveringRegel Reserveringregel)>> GetValid(DateTime aankomstdatum, DateTime vertrekdatum,
            ReserveringRegel[] reserveringRegels, int aantalPersonen,
            List<CostOutstanding> voorraad, IUnitOfWork unitOfWork, bool isVertrekdagEnabled)
        {
            // One entry per reservation line, so an accommodation booked on two lines appears
            // twice; the Contains checks below are unaffected by the repeat.
            var accommodaties = reserveringRegels.Select(r => r.Accommodatie).ToList();

            // Only the date parts bound the price-row window; the full times are used later for
            // the Datum rule comparison.
            var aankomst = aankomstdatum.Date;
            var vertrek = vertrekdatum.Date;
            // This works in two steps. First it collects the price IDs of rows for these
            // accommodations dated from arrival through departure inclusive. Then it loads every
            // row sharing one of those price IDs, so a price whose rows begin before arrival or
            // end after departure is loaded whole.
            var prijsIds = unitOfWork.Boekingstabel.FindWhere(p => accommodaties.Contains(p.AccommodatieID) && p.Datum >= aankomst && p.Datum <= vertrek).Select(p => p.PrijsID).ToList();
            var boekTable = await unitOfWork.Boekingstabel.FindWhere(p => prijsIds.Contains(p.PrijsID)).ToListAsync();
            // Each reservation line pulls in the rows of its own accommodation, so an
            // accommodation booked on two lines yields its rows twice; this in-memory list feeds
            // all later pricing.
            var prijslijst = reserveringRegels.SelectMany(r => boekTable.Where(b => b.AccommodatieID == r.Accommodatie).Select(i => new BoekTabel
            {
                MinimumAantalNachten = i.MinimumAantalNachten,
                IsPrijsPerPersoon = i.IsPrijsPerPersoon,
                MaxAantalNachten = i.MaxStay,
                AantalNachten = i.AantalNachten,
                Accommodatie = i.AccommodatieID,
                Datum = i.Datum,
                EindDatum = i.EindDatum,
                Prijs = i.PrijsWaarde,
                IsAankomstDag = i.IsAankomstDag,
                IsVertekDag = i.IsVertrekDag,
                NoDiscount = i.NoDiscounts,
                PrijsId = i.PrijsID,
                SingleStay = i.SingleStay,
                TripleStay = i.TripleStay,
                QuadStay = i.QuadStay,
                ExtraPerson = i.ExtraPerson,
                ExtraChild = i.ExtraChild,
                ExtraSenior = i.ExtraSenior,
                ExtraBaby = i.ExtraBaby
            })).ToList();

            //Hour hour of nights stay
            var aantalNachten = (int)Math.Abs((aankomstdatum - vertrekdatum).TotalDays);
            if (aankomstdatum.TimeOfDay > vertrekdatum.TimeOfDay)
                aantalNachten--;

            // Taken once so every window check in the arrangement query compares against the same
            // instant.
            DateTime now = DateTime.Now;
            DagenVanDeWeek dag = (DagenVanDeWeek)Enum.ToObject(typeof(DagenVanDeWeek), (int)aankomstdatum.DayOfWeek);
            // IDs of all arrangements linked to any of the accommodations; the feestdag block
            // below also selects from this list.
            var arrangementIds = await unitOfWork.ArrangementAccommodaties.GetAsync<int>(r => accommodaties.Contains(r.Accommodatie), r => r.Arrangement).ConfigureAwait(false);
            // Keeps only MaximaleBezetting arrangements whose publication and booking periods
            // include now. The arrival window must start on or before the arrival and end on or
            // after the departure. The checkout window must pass a test whose direction depends on
            // isVertrekdagEnabled. Extra-cost links are loaded with the arrangements because the
            // cost list below reads ArrangementExtraKosten.
            var arrangementen = await unitOfWork.Arrangement.IncludeOptimized(a => a.ArrangementExtraKosten).GetAsync(a => arrangementIds.Contains(a.ID)
                                                                        && a.ArrangementOp == nameof(ArrangementOp.MaximaleBezetting)
                                                                        && a.PublisherePeriodeVan <= now
                                                                        && a.PublisherePeriodeTot >= now
                                                                        && a.BoekVanaf <= now
                                                                        && a.BoekTotEnMet >= now
                                                                        && a.AankomstVanaf <= aankomstdatum
                                                                        && a.AankomstTotEnMet >= vertrekdatum
                                                                        && ((isVertrekdagEnabled && a.UitcheckdatumVan >= vertrekdatum && a.UitcheckdatumTot <= vertrekdatum) || (!isVertrekdagEnabled && a.UitcheckdatumVan <= vertrekdatum && a.UitcheckdatumTot >= vertrekdatum))
                                                                        ).ConfigureAwait(false);
            // KortingspercentageBedrag is based on the Prijs of the first row in prijslijst for
            // every arrangement, and a zero KortingHuur gives zero.
            foreach (var arr in arrangementen)
            {
                if (arr.KortingHuur != 0)
                    arr.KortingspercentageBedrag = arr.KortingHuur / 100 * prijslijst[0].Prijs;
                else
                    arr.KortingspercentageBedrag = 0;
            }

            // Arrangement IDs collected here are removed from the candidates before the main loop.
            var excludes = new List<int>();
            //feestdag
            if (prijslijst.Any(p => p.IsPrijsPerPersoon))
            {
                // Only the first per-person row decides, through its MinimumAantalNachten, what
                // happens to the linked arrangements with IDs from 69 to 72.
                var header = prijslijst.First(p => p.IsPrijsPerPersoon);
                var feestdagids = arrangementIds.Where(i => i >= 69 && i <= 72).ToList();
                // With a minimum above 2 those arrangements join the candidates, loaded without
                // the publication, booking and date filters of the main query; with 2 or fewer
                // they are excluded. For example, a minimum of 3 adds them and a minimum of 2
                // excludes them.
                if (header.MinimumAantalNachten > 2)
                    arrangementen.AddRange(await unitOfWork.Arrangement.IncludeOptimized(a => a.ArrangementExtraKosten).GetAsync(a => feestdagids.Contains(a.ID)));
                else
                {
                    foreach (var arr in await unitOfWork.Arrangement.IncludeOptimized(a => a.ArrangementExtraKosten).GetAsync(a => feestdagids.Contains(a.ID)))
                        excludes.Add(arr.ID);
                }
            }

            // Produces one entry per arrangement and extra-cost link, so an arrangement with three
            // linked costs is priced three times, and an arrangement with no links can never be
            // returned. Bedrag is a nullable copy of Prijs, so the later fallback to
            // StandaardBedrag yields the same amount. isPercentageDiscount decides whether Bedrag
            // is read as a percentage or as an amount.
            var KostenLijst = arrangementen.SelectMany(arr => arr.ArrangementExtraKosten.Select(c => new
            {
                ID = c.ExtraKosten,
                Bedrag = (decimal?)c.Prijs,
                StandaardBedrag = c.Prijs,
                Arrangement = arr,
                Wijze = c.isPercentageDiscount ? ArrangementKostenBerekening.Percentage : ArrangementKostenBerekening.Bedrag
            })).ToList();
            var costids = KostenLijst.Select(l => l.ID).ToList();
            var costs = await unitOfWork.ExtraKosten.GetAsync(e => costids.Contains(e.ID));

            // Flattens the price rows to the fields the candidate pairs need.
            var prijzen = prijslijst.Select(p => new
            {
                p.PrijsId,
                p.Prijs,
                p.AantalNachten,
                p.MinimumAantalNachten,
                p.MaxAantalNachten,
                p.SingleStay,
                p.IsPrijsPerPersoon,
                p.NoDiscount,
                p.IsAankomstDag,
                p.IsVertekDag,
                p.TripleStay,
                p.QuadStay,
                p.ExtraPerson,
                p.ExtraChild,
                p.ExtraSenior,
                p.ExtraBaby,
                p.Accommodatie,
                p.Datum,
                p.EindDatum
            }).ToList();

            // Forms the cross product of cost entries and price rows and leaves it lazy, so the
            // loop below enumerates it once; 2 cost entries and 5 rows give 10 candidates. The
            // four Extra fields are zero unless the row is an arrival-day row. On an arrival-day
            // row the arrangement's own value wins over the row's. With Wijze 0 that value becomes
            // a percentage of the row price, so 20 on a price of 200 becomes 10.
            var arrangementprijzen = KostenLijst.SelectMany(l => prijzen, (l, p) => new
            {
                l.Arrangement,
                l.Arrangement.AankomstTotEnMet,
                l.Arrangement.AankomstVanaf,
                l.Arrangement.BoekXDagenVooraf,
                l.Arrangement.BoeknachtenFilter,
                l.Arrangement.ID,
                l.Arrangement.MinimaleBoekdagenVooraf,
                l.Arrangement.Online,
                l.Arrangement.PublisherePeriodeTot,
                l.Arrangement.PublisherePeriodeVan,
                l.Arrangement.BoekTotEnMet,
                l.Arrangement.BoekVanaf,
                l.Arrangement.UitcheckdatumTot,
                l.Arrangement.UitcheckdatumVan,
                l.Arrangement.Valuta,
                l.Arrangement.WebTitel,
                l.Arrangement.ArrangementType,
                l.Arrangement.KortingHuur,
                l.Arrangement.KortingspercentageBedrag,
                l.Arrangement.OnderAanbod,
                l.Wijze,
                ExtraKosten = l.ID,
                l.Arrangement.SingleStay,
                l.Arrangement.TripleStay,
                l.Arrangement.QuadStay,
                l.Arrangement.DoubleStay,
                l.Arrangement.Aankomstdag,
                l.Arrangement.Vertrekdag,
                l.Arrangement.ArrangementOp,
                l.Arrangement.AantalPersonen,
                p.Accommodatie,
                p.Datum,
                p.EindDatum,
                p.Prijs,
                p.AantalNachten,
                p.MinimumAantalNachten,
                p.MaxAantalNachten,
                p.IsPrijsPerPersoon,
                p.NoDiscount,
                p.IsVertekDag,
                Bedrag = l.Bedrag ?? l.StandaardBedrag,
                l.StandaardBedrag,
                ExtraPerson = p.IsAankomstDag == true ? (l.Wijze == 0 ? ((l.Arrangement.ExtraPerson ?? p.ExtraPerson ?? 0) * 100m / p.Prijs) : (l.Arrangement.ExtraPerson ?? p.ExtraPerson ?? 0)) : 0,
                ExtraChild = p.IsAankomstDag == true ? (l.Wijze == 0 ? ((l.Arrangement.ExtraChild ?? p.ExtraChild ?? 0) * 100m / p.Prijs) : (l.Arrangement.ExtraChild ?? p.ExtraChild ?? 0)) : 0,
                ExtraSenior = p.IsAankomstDag == true ? (l.Wijze == 0 ? ((l.Arrangement.ExtraSenior ?? p.ExtraSenior ?? 0) * 100m / p.Prijs) : (l.Arrangement.ExtraSenior ?? p.ExtraSenior ?? 0)) : 0,
                ExtraBaby = p.IsAankomstDag == true ? (l.Wijze == 0 ? ((l.Arrangement.ExtraBaby ?? p.ExtraBaby ?? 0) * 100m / p.Prijs) : (l.Arrangement.ExtraBaby ?? p.ExtraBaby ?? 0)) : 0,
            });

            // Holds pairs of an arrangement and the first reservation line of the candidate's
            // accommodation. A pair is replaced rather than added again when the same arrangement
            // and line number qualify once more.
            List<(Arrangement Arrangement, ReserveringRegel Reserveringregel)> result = new List<(Arrangement, ReserveringRegel)>();
            var filteredArrangementprijzen = arrangementprijzen.Where(i => !excludes.Contains(i.ID));
            // Each candidate pairs one cost entry with one price row; continue drops the
            // candidate, while break inside the switches only leaves the switch.
            foreach (var i in filteredArrangementprijzen)
            {
                // Despite the name, these are the reservation lines booked on this row's
                // accommodation; their count multiplies several amounts below.
                var arrangements = reserveringRegels.Where(r => r.Accommodatie == i.Accommodatie).ToList();
                var reserveringIds = arrangements.Select(r => r.Reservering).ToList();
                // Without matching lines no query is made, so the totals below fall back to
                // aantalPersonen for persons and zero for children and babies.
                var reserveringen = arrangements.FirstOrDefault() == null ? new() : await unitOfWork.Reservering.GetAsync(r => reserveringIds.Contains(r.ID));
                // Counts the persons already on the stored reservations (children, youths, adults
                // and seniors) plus the requested aantalPersonen; for example, 2 adults and 1
                // child stored plus 2 requested gives 5.
                var totalPersonen = (short)(reserveringen.Sum(r => (r.Kind ?? 0) + (r.Jongeren ?? 0) + r.Volwassen + (r.Senior ?? 0)) + aantalPersonen);
                // Babies come from the stored reservations plus each line's Aantalbabies; the
                // children total below counts only the kids and youths on the stored reservations,
                // without aantalPersonen.
                var totalbabies = (reserveringen.Sum(r => r.Baby ?? 0) + arrangements.Sum(r => r.Aantalbabies));
                var totalChildren = (short)reserveringen.Sum(r => (r.Kind ?? 0) + (r.Jongeren ?? 0));
                // A missing type is parsed as WeekArrangement, case-insensitively. A week
                // arrangement then needs a row covering exactly 7 nights and a weekend arrangement
                // 2 or 3 nights; other types are not limited here.
                switch ((ArrangementType)Enum.Parse(typeof(ArrangementType), i.ArrangementType ?? nameof(ArrangementType.WeekArrangement), true))
                {
                    case ArrangementType.WeekArrangement:
                        if (i.AantalNachten != 7)
                            continue;
                        break;
                    case ArrangementType.WeekendArrangement:
                        if (i.AantalNachten < 2 || i.AantalNachten > 3)
                            continue;
                        break;
                }
                // A MaxAantalNachten of -1 means no upper limit; for example, a 7-night row with
                // minimum 2 and maximum 5 is dropped.
                if (i.AantalNachten < i.MinimumAantalNachten || (i.MaxAantalNachten != -1 && (i.AantalNachten > i.MaxAantalNachten)))
                    continue;
                // Departure-day rows count only when dated on the departure date itself.
                if (i.IsVertekDag == true && i.Datum != vertrekdatum.Date)
                    continue;

                // Per-person rows flagged NoDiscount are dropped as candidates.
                if (i.IsPrijsPerPersoon && i.NoDiscount)
                    continue;

                // Rounded to cents; the percentage branches divide by it, so Bedrag 50 on a list
                // price of 200 gives 25.
                var arrangementListPrice = Math.Round(i.Prijs, 2);
                var arrangementValue = 0m;

                // Parsed case-sensitively, so a string that matches no member name makes
                // Enum.Parse throw. A value not handled below leaves arrangementValue at zero, so
                // the pair is not added.
                switch ((ArrangementOp)Enum.Parse(typeof(ArrangementOp), i.ArrangementOp))
                {
                    case ArrangementOp.MaximaleBezetting:
                        // The arrangement's AantalPersonen acts as a capacity, and a request for
                        // more persons drops the pair. With Wijze 0, Bedrag is added as a
                        // percentage of the list price; otherwise Bedrag itself is added.
                        if (i.AantalPersonen < aantalPersonen)
                            continue;
                        if (i.Wijze == 0)
                            arrangementValue += i.Bedrag * 100 / arrangementListPrice;
                        else
                            arrangementValue += i.Bedrag;
                        break;
                    // The arrangement's Aankomstdag and Vertrekdag must equal the requested
                    // arrival and departure exactly, times included.
                    case ArrangementOp.Datum:
                        if (!(i.Aankomstdag == aankomstdatum && i.Vertrekdag == vertrekdatum))
                            continue;
                        switch (i.Wijze)
                        {
                            case 0:
                                //Percentage
                                arrangementValue += i.Bedrag * 100 / arrangementListPrice;
                                break;
                            case ArrangementKostenBerekening.Bedrag:
                                arrangementValue += i.Bedrag;
                                break;
                        }
                        break;
                    // Prices by room occupancy. When any of the four stay counts is set, more
                    // persons than their sum drops the pair. Each positive count then adds Bedrag,
                    // or its percentage of the list price, times that count. Week arrangements use
                    // the count as it is; other types multiply it by the number of lines. For
                    // example, Bedrag 10, DoubleStay 2, two lines and a weekend type give 10 × 4 =
                    // 40.
                    case ArrangementOp.PersonenInDeKamer:
                        arrangementValue = decimal.Zero;

                        var extras = i.SingleStay + i.DoubleStay + i.TripleStay + i.QuadStay;
                        if (extras != 0 && aantalPersonen > extras)
                            continue;

                        // Nothing is added unless Bedrag is above zero.
                        if (decimal.Compare(0, i.Bedrag) < 0)
                        {
                            if (i.Wijze == 0)
                            {
                                if (decimal.Compare(0, i.Arrangement.ArrangementType == nameof(ArrangementType.WeekArrangement) ? i.SingleStay : i.SingleStay * arrangements.Count) < 0)
                                {
                                    arrangementValue += (i.Bedrag * 100 / arrangementListPrice) * (i.Arrangement.ArrangementType == nameof(ArrangementType.WeekArrangement) ? i.SingleStay : i.SingleStay * arrangements.Count);
                                }
                                if (decimal.Compare(0, i.Arrangement.ArrangementType == nameof(ArrangementType.WeekArrangement) ? i.DoubleStay : i.DoubleStay * arrangements.Count) < 0)
                                {
                                    arrangementValue += (i.Bedrag * 100 / arrangementListPrice) * (i.Arrangement.ArrangementType == nameof(ArrangementType.WeekArrangement) ? i.DoubleStay : i.DoubleStay * arrangements.Count);
                                }
                                if (decimal.Compare(0, i.Arrangement.ArrangementType == nameof(ArrangementType.WeekArrangement) ? i.TripleStay : i.TripleStay * arrangements.Count) < 0)
                                {
                                    arrangementValue += (i.Bedrag * 100 / arrangementListPrice) * (i.Arrangement.ArrangementType == nameof(ArrangementType.WeekArrangement) ? i.TripleStay : i.TripleStay * arrangements.Count);
                                }
                                if (decimal.Compare(0, i.Arrangement.ArrangementType == nameof(ArrangementType.WeekArrangement) ? i.QuadStay : i.QuadStay * arrangements.Count) < 0)
                                {
                                    arrangementValue += (i.Bedrag * 100 / arrangementListPrice) * (i.Arrangement.ArrangementType == nameof(ArrangementType.WeekArrangement) ? i.QuadStay : i.QuadStay * arrangements.Count);
                                }
                            }
                            else
                            {
                                if (decimal.Compare(0, i.Arrangement.ArrangementType == nameof(ArrangementType.WeekArrangement) ? i.SingleStay : i.SingleStay * arrangements.Count) < 0)
                                {
                                    arrangementValue += i.Bedrag * (i.Arrangement.ArrangementType == nameof(ArrangementType.WeekArrangement) ? i.SingleStay : i.SingleStay * arrangements.Count);
                                }
                                if (decimal.Compare(0, i.Arrangement.ArrangementType == nameof(ArrangementType.WeekArrangement) ? i.DoubleStay : i.DoubleStay * arrangements.Count) < 0)
                                {
                                    arrangementValue += i.Bedrag * (i.Arrangement.ArrangementType == nameof(ArrangementType.WeekArrangement) ? i.DoubleStay : i.DoubleStay * arrangements.Count);
                                }
                                if (decimal.Compare(0, i.Arrangement.ArrangementType == nameof(ArrangementType.WeekArrangement) ? i.TripleStay : i.TripleStay * arrangements.Count) < 0)
                                {
                                    arrangementValue += i.Bedrag * (i.Arrangement.ArrangementType == nameof(ArrangementType.WeekArrangement) ? i.TripleStay : i.TripleStay * arrangements.Count);
                                }
                                if (decimal.Compare(0, i.Arrangement.ArrangementType == nameof(ArrangementType.WeekArrangement) ? i.QuadStay : i.QuadStay * arrangements.Count) < 0)
                                {
                                    arrangementValue += i.Bedrag * (i.Arrangement.ArrangementType == nameof(ArrangementType.WeekArrangement) ? i.QuadStay : i.QuadStay * arrangements.Count);
                                }
                            }
                        }
                        break;
                    // Prices adults in sets. When TripleStay (or else QuadStay) and ExtraPerson
                    // are positive, aantalPersonen is split into sets of that size. Each set adds
                    // Bedrag or its percentage, and a remainder adds ExtraPerson per line.
                    // Otherwise every person adds ExtraPerson per line. In amount mode, 6 persons
                    // with TripleStay 3 and Bedrag 30 give 2 sets and 60. ExtraPerson is zero on
                    // non-arrival rows, so those rows end at zero and are skipped.
                    case ArrangementOp.Volwassene:
                        arrangementValue = decimal.Zero;
                        switch (i.Wijze)
                        {
                            case 0:
                                if (i.TripleStay > 0 && i.ExtraPerson > 0)
                                {
                                    var sets = aantalPersonen / i.TripleStay;
                                    var remainder = aantalPersonen % i.TripleStay;
                                    arrangementValue += sets * (i.Bedrag * 100 / arrangementListPrice);
                                    if (remainder != 0)
                                        arrangementValue += remainder * (i.ExtraPerson * arrangements.Count);
                                    // Reached only when zero persons were requested; the stored
                                    // reservations' total then drives the ExtraPerson charge.
                                    if (sets == 0 && remainder == 0)
                                        arrangementValue += totalPersonen * (i.ExtraPerson * arrangements.Count);
                                    break;
                                }
                                if (i.QuadStay > 0 && i.ExtraPerson > 0)
                                {
                                    var sets = aantalPersonen / i.QuadStay;
                                    var remainder = aantalPersonen % i.QuadStay;
                                    arrangementValue += sets * (i.Bedrag * 100 / arrangementListPrice);
                                    if (remainder != 0)
                                        arrangementValue += remainder * (i.ExtraPerson * arrangements.Count);
                                    if (sets == 0 && remainder == 0)
                                        arrangementValue += totalPersonen * (i.ExtraPerson * arrangements.Count);
                                    break;
                                }
                                arrangementValue += aantalPersonen * (i.ExtraPerson * arrangements.Count);
                                break;
                            case ArrangementKostenBerekening.Bedrag:
                                if (decimal.Compare(0, i.TripleStay) < 0 && decimal.Compare(0, i.ExtraPerson) < 0)
                                {
                                    var sets = aantalPersonen / i.TripleStay;
                                    var remainder = aantalPersonen % i.TripleStay;
                                    arrangementValue += sets * i.Bedrag;
                                    if (remainder != 0)
                                        arrangementValue += remainder * (i.ExtraPerson * arrangements.Count);
                                    if (sets == 0 && remainder == 0)
                                        arrangementValue += totalPersonen * (i.ExtraPerson * arrangements.Count);
                                    break;
                                }
                                if (decimal.Compare(0, i.QuadStay) < 0 && decimal.Compare(0, i.ExtraPerson) < 0)
                                {
                                    var sets = aantalPersonen / i.QuadStay;
                                    var remainder = aantalPersonen % i.QuadStay;
                                    arrangementValue += sets * i.Bedrag;
                                    if (remainder != 0)
                                        arrangementValue += remainder * (i.ExtraPerson * arrangements.Count);
                                    if (sets == 0 && remainder == 0)
                                        arrangementValue += totalPersonen * (i.ExtraPerson * arrangements.Count);
                                    break;
                                }
                                arrangementValue += aantalPersonen * (i.ExtraPerson * arrangements.Count);
                                break;
                        }
                        break;
                    // Uses the same set logic as Volwassene, but counts over totalChildren from
                    // the stored reservations and charges ExtraChild; with no children every
                    // branch adds zero and the pair is skipped.
                    case ArrangementOp.Kind:
                        arrangementValue = decimal.Zero;
                        switch (i.Wijze)
                        {
                            case 0:
                                if (i.TripleStay > 0 && i.ExtraChild > 0)
                                {
                                    var sets = totalChildren / i.TripleStay;
                                    var remainder = totalChildren % i.TripleStay;
                                    arrangementValue += sets * (i.Bedrag * 100 / arrangementListPrice);
                                    if (remainder != 0)
                                        arrangementValue += remainder * (i.ExtraChild * arrangements.Count);
                                    if (sets == 0 && remainder == 0)
                                        arrangementValue += totalChildren * (i.ExtraChild * arrangements.Count);
                                    break;
                                }
                                if (i.QuadStay > 0 && i.ExtraChild > 0)
                                {
                                    var sets = totalChildren / i.QuadStay;
                                    var remainder = totalChildren % i.QuadStay;
                                    arrangementValue += sets * (i.Bedrag * 100 / arrangementListPrice);
                                    if (remainder != 0)
                                        arrangementValue += remainder * (i.ExtraChild * arrangements.Count);
                                    if (sets == 0 && remainder == 0)
                                        arrangementValue += totalChildren * (i.ExtraChild * arrangements.Count);
                                    break;
                                }
                                arrangementValue += totalChildren * (i.ExtraChild * arrangements.Count);
                                break;
                            case ArrangementKostenBerekening.Bedrag:
                                if (decimal.Compare(0, i.TripleStay) < 0 && decimal.Compare(0, i.ExtraChild) < 0)
                                {
                                    var sets = totalChildren / i.TripleStay;
                                    var remainder = totalChildren % i.TripleStay;
                                    arrangementValue += sets * i.Bedrag;
                                    if (remainder != 0)
                                        arrangementValue += remainder * (i.ExtraChild * arrangements.Count);
                                    if (sets == 0 && remainder == 0)
                                        arrangementValue += totalChildren * (i.ExtraChild * arrangements.Count);
                                    break;
                                }
                                if (decimal.Compare(0, i.QuadStay) < 0 && decimal.Compare(0, i.ExtraChild) < 0)
                                {
                                    var sets = totalChildren / i.QuadStay;
                                    var remainder = totalChildren % i.QuadStay;
                                    arrangementValue += sets * i.Bedrag;
                                    if (remainder != 0)
                                        arrangementValue += remainder * (i.ExtraChild * arrangements.Count);
                                    if (sets == 0 && remainder == 0)
                                        arrangementValue += totalChildren * (i.ExtraChild * arrangements.Count);
                                    break;
                                }
                                arrangementValue += totalChildren * (i.ExtraChild * arrangements.Count);
                                break;
                        }
                        break;
                    // Repeats the pattern for totalbabies with ExtraBaby, so babies recorded on
                    // the lines count even when the stored reservations carry none.
                    case ArrangementOp.Baby:
                        arrangementValue = decimal.Zero;
                        switch (i.Wijze)
                        {
                            case 0:
                                if (i.TripleStay > 0 && i.ExtraBaby > 0)
                                {
                                    var sets = totalbabies / i.TripleStay;
                                    var remainder = totalbabies % i.TripleStay;
                                    arrangementValue += sets * (i.Bedrag * 100 / arrangementListPrice);
                                    if (remainder != 0)
                                        arrangementValue += remainder * (i.ExtraBaby * arrangements.Count);
                                    if (sets == 0 && remainder == 0)
                                        arrangementValue += totalbabies * (i.ExtraBaby * arrangements.Count);
                                    break;
                                }
                                if (i.QuadStay > 0 && i.ExtraBaby > 0)
                                {
                                    var sets = totalbabies / i.QuadStay;
                                    var remainder = totalbabies % i.QuadStay;
                                    arrangementValue += sets * (i.Bedrag * 100 / arrangementListPrice);
                                    if (remainder != 0)
                                        arrangementValue += remainder * (i.ExtraBaby * arrangements.Count);
                                    if (sets == 0 && remainder == 0)
                                        arrangementValue += totalbabies * (i.ExtraBaby * arrangements.Count);
                                    break;
                                }
                                arrangementValue += totalbabies * (i.ExtraBaby * arrangements.Count);
                                break;
                            case ArrangementKostenBerekening.Bedrag:
                                if (decimal.Compare(0, i.TripleStay) < 0 && decimal.Compare(0, i.ExtraBaby) < 0)
                                {
                                    var sets = totalbabies / i.TripleStay;
                                    var remainder = totalbabies % i.TripleStay;
                                    arrangementValue += sets * i.Bedrag;
                                    if (remainder != 0)
                                        arrangementValue += remainder * (i.ExtraBaby * arrangements.Count);
                                    if (sets == 0 && remainder == 0)
                                        arrangementValue += totalbabies * (i.ExtraBaby * arrangements.Count);
                                    break;
                                }
                                if (decimal.Compare(0, i.QuadStay) < 0 && decimal.Compare(0, i.ExtraBaby) < 0)
                                {
                                    var sets = totalbabies / i.QuadStay;
                                    var remainder = totalbabies % i.QuadStay;
                                    arrangementValue += sets * i.Bedrag;
                                    if (remainder != 0)
                                        arrangementValue += remainder * (i.ExtraBaby * arrangements.Count);
                                    if (sets == 0 && remainder == 0)
                                        arrangementValue += totalbabies * (i.ExtraBaby * arrangements.Count);
                                    break;
                                }
                                arrangementValue += totalbabies * (i.ExtraBaby * arrangements.Count);
                                break;
                        }
                        break;
                }
                if (i.DoubleStay == 0 && i.SingleStay == 0 && i.TripleStay == 0 &&
                    i.QuadStay == 0 && i.AantalNachten < i.MinimumAantalNachten &&
                    i.AantalNachten > i.MaxAantalNachten)
                    continue;

                // Rounded before tax so the tax is computed on a cent value.
                arrangementValue = Math.Round(arrangementValue, 2);

                // A stock entry for this extra cost whose Rest is zero or below supplies the tax
                // rate; without one the tax is 0. For example, a value of 40 with Tarief 9 gives
                // tax 3.60 and a value of 43.60.
                var voorrraad = voorraad.FirstOrDefault(v => v.CostID == i.ExtraKosten && v.Rest <= decimal.Zero);
                var tax = voorrraad == null ? 0 : Math.Round(arrangementValue / 100 * voorrraad.Tarief, 2); //tax
                if (tax != 0)
                    arrangementValue = Math.Round(tax + arrangementValue, 2);

                // When nothing matches, the default tuple has a null Arrangement, which the checks
                // below use to tell a new pair from an existing one.
                var foundresult = result.FirstOrDefault(r => r.Arrangement.ID == i.ID && r.Reserveringregel.Regelnummer == arrangements.FirstOrDefault().Regelnummer);
                // arrangementValue only decides whether the pair counts and sets the tax. The
                // amount booked on the line is Bedrag times the number of lines, plus the cost
                // already held by a matching pair's line.
                if (arrangementValue > 0)
                {
                    var cost = i.Bedrag * arrangements.Count;
                    if (foundresult.Arrangement != null)
                        cost += result.First(r => r.Arrangement.ID == i.ID && r.Reserveringregel.Regelnummer == arrangements.FirstOrDefault().Regelnummer).Reserveringregel.ArrangementKosten;

                    // Only the first line of the accommodation receives the cost and tax, even
                    // when several lines share the accommodation.
                    arrangements.First().ArrangementKosten += cost;
                    arrangements.First().ArrangementTax += tax;
                    if (foundresult.Arrangement == null)
                        result.Add((i.Arrangement, arrangements.First()));
                    else
                    {
                        // Replacing at the same index keeps the order in which pairs first
                        // qualified, which the OnderAanbod tie-break below relies on.
                        var oldindex = result.IndexOf(foundresult);
                        result.Remove(foundresult);
                        result.Insert(oldindex, (i.Arrangement, arrangements.First()));
                    }
                }
            }
            // Value-tuple equality compares both elements with their default equality, so pairs
            // holding the same arrangement and the same line object collapse into one.
            var distinctResult = result.Distinct().ToList();
            if (distinctResult.Count == 0)
                return distinctResult;
            // The pair with the lowest OnderAanbod wins; because OrderBy is stable, ties keep the
            // earliest qualifying pair.
            var firstarr = distinctResult.OrderBy(i => i.Arrangement.OnderAanbod).First();
            // Finds that pair again by arrangement ID and line number, so firstresult is the entry
            // whose line carries the accumulated cost.
            var firstresult = distinctResult.First(r => r.Arrangement.ID == firstarr.Arrangement.ID && r.Reserveringregel.Regelnummer == firstarr.Reserveringregel.Regelnummer);

            var totaalTable = firstarr.ToArragementTotaalTable(aankomstdatum.Date, vertrekdatum.Date, firstresult.Reserveringregel.ArrangementKosten, firstresult.Reserveringregel.ArrangementTax, true);

            // Stamps the winning arrangement on the pair's line and copies it, with its cost and
            // tax, onto the input line with the same Regelnummer.
            firstresult.Reserveringregel.ArrangementIDID = firstarr.Arrangement.ID;
            var firstrreservering = reserveringRegels.Where(r => r.Regelnummer == firstarr.Reserveringregel.Regelnummer).First();
            firstrreservering.ArrangementIDID = firstarr.Arrangement.ID;
            firstrreservering.ArrangementKosten = firstresult.Reserveringregel.ArrangementKosten;
            firstrreservering.ArrangementTax = firstresult.Reserveringregel.ArrangementTax;

            // Every other pair has its cost and tax zeroed, both on its own line and on each input
            // line with its Regelnummer. Those input lines also have ArrangementIDID cleared. The
            // returned list still contains those pairs.
            if (distinctResult.Count > 1)
            {
                var resetlist = distinctResult.Where(i => !(i.Arrangement.ID == firstarr.Arrangement.ID && i.Reserveringregel.Regelnummer == firstarr.Reserveringregel.Regelnummer));
                foreach (var resultitem in resetlist)
                {
                    resultitem.Reserveringregel.ArrangementKosten = 0;
                    resultitem.Reserveringregel.ArrangementTax = 0;

                    var reserveringregel = reserveringRegels.Where(r => r.Regelnummer == resultitem.Reserveringregel.Regelnummer);
                    foreach (var reservering in reserveringregel.ToList()) //its invalid as only one reserering
                    {
                        reservering.ArrangementKosten = 0;
                        reservering.ArrangementTax = 0;
                        reservering.ArrangementIDID = null;
                    }
                }
            }
            return distinctResult;
        }
    }
}
