/*
 * Builds an occupancy report for a period: one item per accommodation, grouped by reservation
 * group in sort order, then an "Overig" group for accommodations without a group, and a grand
 * total. Handle first sets IsTalrora from the database name. For each accommodation,
 * GetBezettingAccommodatie walks the period day by day over the lines from
 * GetReserveringRegelsInPeriode, summing rented days and actual rent. Theoretical rent comes
 * either from GetHuur, which prices a scratch reservation through ReserveringBeheerController, or
 * from scaling the actual rent up to full occupancy. Group totals and the grand total are sums of
 * the items' figures.
 */
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;

namespace Garrofen.Business.Handlers.Reports
{
    public partial class GetBezettingsgraadRequestHandler : IHandle<GetBezettingsgraadRequest, BezettingsgraadTotaal>
    {
        #region Private Variables

        private IUnitOfWork _unitOfWork;

        #endregion

        public GetBezettingsgraadRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public BezettingsgraadTotaal Handle(GetBezettingsgraadRequest message)
        {
            BezettingsgraadTotaal resultaat = new BezettingsgraadTotaal();

            resultaat.Vanaf = message.From;
            resultaat.TotEnMet = message.Until;

            // The database name decides the "talrora" pricing mode, and it overrides whatever the
            // caller put in IsTalrora.
            message.IsTalrora = _unitOfWork.DatabaseName == "talrora";
            // Groups flagged IsObject are left out. Each group is loaded together with its
            // accommodations, so the inner loop needs no further query.
            List<ReserveringGroep> groepen = _unitOfWork.ReserveringGroep.AsNoTracking()
            .Include(x => x.Accommodatie)
                .Where(r => !r.IsObject)
                .OrderBy(r => r.SortNumber)
                .ToList();

            foreach (var groep in groepen)
            {
                resultaat.Groepen.Add(new BezettingsgraadGroep());

                // Deleted and disabled accommodations, and those with code -9999, get no item and
                // add nothing to the group totals.
                foreach (var accommodatie in groep.Accommodatie.Where(a => a.IsDeleted == null && a.Code != -9999 && a.Disabled == false))
                {
                    resultaat.Groepen[resultaat.Groepen.Count - 1].Items.Add(GetBezettingAccommodatie(accommodatie, message.From, message.Until, message.InclusiefReserveringen, message.Uitgezonderdeklanten, message.FromText, message.IsTalrora));

                    // The item just added is read back as the last entry so that its figures can
                    // be added to the group.
                    BezettingsGraadItem item = resultaat.Groepen[resultaat.Groepen.Count - 1].Items[resultaat.Groepen[resultaat.Groepen.Count - 1].Items.Count - 1];
                    resultaat.Groepen[resultaat.Groepen.Count - 1].AantalDagenVerhuurd += item.AantalDagenVerhuurd;
                    resultaat.Groepen[resultaat.Groepen.Count - 1].TheoretischeHuur += item.TheoretischeHuur;
                    resultaat.Groepen[resultaat.Groepen.Count - 1].WerkelijkeHuur += item.WerkelijkeHuur;
                    resultaat.Groepen[resultaat.Groepen.Count - 1].TotaalAantalDagen += item.TotaalAantalDagen;

                    // An item only gets a description when GetBezettingAccommodatie handled a line
                    // that has an accommodation; otherwise the accommodation's name is used.
                    if (String.IsNullOrWhiteSpace(item.Omschrijving))
                    {
                        item.Omschrijving = accommodatie.Naam;
                    }

                    resultaat.Groepen[resultaat.Groepen.Count - 1].Omschrijving = groep.Naam;
                    // The group's percentage is recomputed after every accommodation, so the value
                    // after the last one stands. For example, 45 rented days out of 90 gives 0.5.
                    resultaat.Groepen[resultaat.Groepen.Count - 1].PercentageVerhuurd = Convert.ToDecimal((double)resultaat.Groepen[resultaat.Groepen.Count - 1].AantalDagenVerhuurd / resultaat.Groepen[resultaat.Groepen.Count - 1].TotaalAantalDagen);
                }
            }

            // These are accommodations without a group. Unlike grouped ones, their Code and
            // Disabled checks happen inside the loop, so the Overig group is added even when every
            // one of them is skipped.
            List<Accommodatie> accommodaties = _unitOfWork.Accommodatie.AsNoTracking().Where(x => x.IsDeleted == null && x.ReserveringGroepID == null).OrderBy(x => x.Naam).ToList();

            if (accommodaties.Count > 0)
            {
                resultaat.Groepen.Add(new BezettingsgraadGroep());

                foreach (var accommodatie in accommodaties)
                {
                    if (accommodatie.Code != -9999 && !accommodatie.Disabled)
                    {
                        resultaat.Groepen[resultaat.Groepen.Count - 1].Items.Add(GetBezettingAccommodatie(accommodatie, message.From, message.Until, message.InclusiefReserveringen, message.Uitgezonderdeklanten, message.FromText, message.IsTalrora));

                        BezettingsGraadItem item = resultaat.Groepen[resultaat.Groepen.Count - 1].Items[resultaat.Groepen[resultaat.Groepen.Count - 1].Items.Count - 1];
                        if (String.IsNullOrWhiteSpace(item.Omschrijving))
                        {
                            item.Omschrijving = accommodatie.Naam;
                        }

                        resultaat.Groepen[resultaat.Groepen.Count - 1].AantalDagenVerhuurd += item.AantalDagenVerhuurd;
                        resultaat.Groepen[resultaat.Groepen.Count - 1].TheoretischeHuur += item.TheoretischeHuur;
                        resultaat.Groepen[resultaat.Groepen.Count - 1].WerkelijkeHuur += item.WerkelijkeHuur;
                        resultaat.Groepen[resultaat.Groepen.Count - 1].TotaalAantalDagen += item.TotaalAantalDagen;

                        resultaat.Groepen[resultaat.Groepen.Count - 1].Omschrijving = "Overig";
                        resultaat.Groepen[resultaat.Groepen.Count - 1].PercentageVerhuurd = Convert.ToDecimal((double)resultaat.Groepen[resultaat.Groepen.Count - 1].AantalDagenVerhuurd / resultaat.Groepen[resultaat.Groepen.Count - 1].TotaalAantalDagen);

                    }
                }
            }

            // Group figures are summed into the grand total. The percentage is recomputed on each
            // pass and divides by 1 when no days were counted, so an empty report shows 0.
            foreach (var groep in resultaat.Groepen)
            {
                resultaat.Omschrijving = "Totaal";
                resultaat.AantalDagenVerhuurd += groep.AantalDagenVerhuurd;
                resultaat.TheoretischeHuur += groep.TheoretischeHuur;
                resultaat.WerkelijkeHuur += groep.WerkelijkeHuur;
                resultaat.TotaalAantalDagen += groep.TotaalAantalDagen;
                resultaat.PercentageVerhuurd = Convert.ToDecimal((double)resultaat.AantalDagenVerhuurd / (resultaat.TotaalAantalDagen == 0 ? 1 : resultaat.TotaalAantalDagen));
            }

            return resultaat;
        }

        /// <summary>
        /// The accommodation's lines whose reservation has a night in vanaf through totEnMet, by
        /// arrival. Statuses as 030's lists: 1, 2 and 16, and 0 only with inclusiefReserveringen.
        /// </summary>
        private List<ReserveringRegel> GetReserveringRegelsInPeriode(int accommodatieId, DateTime vanaf, DateTime totEnMet, bool inclusiefReserveringen)
        {
            int[] status = inclusiefReserveringen ? new[] { 0, 1, 2, 16 } : new[] { 1, 2, 16 };
            // The end bound is the day after totEnMet. A stay overlaps when it arrives before that
            // day and departs after the start day.
            DateTime begin = vanaf.Date, eind = totEnMet.Date.AddDays(1);
            return _unitOfWork.ReserveringRegel.AsNoTracking().Include(r => r.Reservering1.Klant)
                .Where(r => r.Accommodatie == accommodatieId && r.Reservering1.IsDeleted == null && status.Contains(r.Reservering1.Status)
                    && r.Reservering1.Aankomstdatum < eind && r.Reservering1.Vertrekdatum > begin)
                .OrderBy(r => r.Reservering1.Aankomstdatum).ToList();
        }

        /// <summary>
        /// Prices a scratch reservation for the accommodation from vanaf to totEnMet, with as many
        /// adults as it has sleeping places (1 when unset). Returns the first line's price
        /// excluding tax.
        /// </summary>
        private decimal GetHuur(Accommodatie accommodatie, DateTime vanaf, DateTime totEnMet)
        {
            using (ReserveringBeheerController reserveringController = new ReserveringBeheerController())
            {
                reserveringController.Create();
                // Bereken stays disabled while the accommodation, adult count and dates are set,
                // and the finally block clears it even if a step throws. Herberekenen then prices
                // the result once.
                reserveringController.DisableBereken = true;
                try
                {
                    reserveringController.AddAccommodatie(accommodatie.ID, false, null, null, false);
                    reserveringController.WijzigAantalVolwassen(accommodatie.Slaapplaatsen.GetValueOrDefault(1), false);
                    reserveringController.WijzigAankomstDatum(vanaf);
                    reserveringController.WijzigVertrekDatum(totEnMet);
                }
                finally
                {
                    reserveringController.DisableBereken = false;
                }

                reserveringController.Herberekenen();

                var huur = reserveringController.Reservering.ReserveringRegel[0].PrijsExclusief;

                return huur;
            }
        }

        /// <summary>
        /// Fills one item for the accommodation over vanaf through totEnMet: rented days, actual
        /// rent, total days, rented share and theoretical rent.
        /// </summary>
        private BezettingsGraadItem GetBezettingAccommodatie(Accommodatie accommodatie, DateTime vanaf, DateTime totEnMet, bool inclusiefReserveringen, List<int> uitgezonderdeKlanten, string fromText, bool isTalrora)
        {
            BezettingsGraadItem resultaat = new BezettingsGraadItem();

            var accommodatieRegels = GetReserveringRegelsInPeriode(accommodatie.ID, vanaf, totEnMet, inclusiefReserveringen);
            bool isVerhuurd = false;

            // An ExludeFromReports date after vanaf moves the start of the counted period to that
            // date. isVerhuurd then only changes the description so that it shows the date.
            if (accommodatie.ExludeFromReports.GetValueOrDefault(vanaf) > vanaf)
            {
                vanaf = accommodatie.ExludeFromReports.GetValueOrDefault(vanaf);
                isVerhuurd = true;
            }

            // The isTalrora argument is replaced by the database name check, as in Handle.
            isTalrora = _unitOfWork.DatabaseName == "talrora";

            // Both ends count, so days 1 through 31 of a month give 31; there are fewer when vanaf
            // was moved forward.
            resultaat.TotaalAantalDagen = (totEnMet.AddDays(1) - vanaf).Days;
            DateTime start = vanaf;

            while (start <= totEnMet)
            {
                ReserveringRegel regel = null;

                // Finds the first line, in arrival order, whose stay covers this day. Days with no
                // such line are skipped one at a time.
                var test = accommodatieRegels.Where(r => r.Reservering1.Aankomstdatum.Date <= start.Date && r.Reservering1.Vertrekdatum.Date > start.Date);

                if (test.Count() > 0)
                {
                    regel = test.First();
                }
                else
                {
                    start = start.AddDays(1);
                    continue;
                }


                var reservering = regel.Reservering1;
                if (reservering != null)
                {
                    if (reservering.Aankomstdatum.Date <= start.Date)
                    {
                        if (reservering.Vertrekdatum.Date > start.Date)
                        {
                            // Lines of excluded customers are dropped from the head of the list,
                            // and the same day is checked again without counting anything.
                            if (uitgezonderdeKlanten.Contains(Convert.ToInt32(reservering.Klant.Code)))
                            {
                                accommodatieRegels.RemoveAt(0);
                                continue;
                            }
                            // In talrora mode, a stay running to or past the period end is
                            // repriced from arrival up to the period end instead of being
                            // prorated.
                            if (totEnMet <= reservering.Vertrekdatum.Date && isTalrora)
                            {
                                // Here rent and rented days are taken from the arrival rather than
                                // from vanaf, and start jumps to totEnMet.
                                resultaat.WerkelijkeHuur += GetHuur(accommodatie, reservering.Aankomstdatum.Date, totEnMet);
                                start = totEnMet;
                                resultaat.AantalDagenVerhuurd += (totEnMet - reservering.Aankomstdatum.Date).Days;
                            }
                            else
                            {
                                // Otherwise the loop resumes on the departure day. The charged
                                // span runs from the later of vanaf and KostenVanaf (arrival when
                                // unset) to the earlier of the day after totEnMet and
                                // KostenTotEnMet (departure when unset).
                                start = reservering.Vertrekdatum.Date;
                                var vanaf2 = vanaf > regel.KostenVanaf.GetValueOrDefault(reservering.Aankomstdatum).Date ? vanaf : regel.KostenVanaf.GetValueOrDefault(reservering.Aankomstdatum).Date;
                                var totEnMet2 = totEnMet.AddDays(1) < regel.KostenTotEnMet.GetValueOrDefault(reservering.Vertrekdatum).Date ? totEnMet.AddDays(1) : regel.KostenTotEnMet.GetValueOrDefault(reservering.Vertrekdatum).Date;
                                resultaat.AantalDagenVerhuurd += (totEnMet2 - vanaf2).Days;

                                // The line price is spread evenly over the stay's nights. For
                                // example, a 7-night stay priced at 700 with 3 nights in the span
                                // adds 300.
                                resultaat.WerkelijkeHuur += regel.PrijsExclusief / (decimal)(reservering.Vertrekdatum.Date - reservering.Aankomstdatum.Date).TotalDays * (totEnMet2 - vanaf2).Days;
                            }
                            if (regel.Accommodatie.HasValue)
                            {
                                if (isVerhuurd)
                                {
                                    resultaat.Omschrijving = accommodatie.Naam + " (" + fromText + " " + accommodatie.ExludeFromReports.GetValueOrDefault(vanaf).ToString("d") + ")";
                                }
                                else
                                {
                                    resultaat.Omschrijving = accommodatie.Naam;
                                }
                            }

                            // The head of the list is dropped, and the loop re-checks from the new
                            // start without adding a day.
                            accommodatieRegels.RemoveAt(0);
                            continue;
                        }
                    }
                }
                start = start.AddDays(1);
            }

            resultaat.PercentageVerhuurd = Convert.ToDecimal((double)resultaat.AantalDagenVerhuurd / resultaat.TotaalAantalDagen);

            decimal theoretischeHuur = new decimal();

            // With nothing rented, the theoretical rent equals the actual rent.
            if (resultaat.PercentageVerhuurd == 0)
            {
                theoretischeHuur = resultaat.WerkelijkeHuur;
            }
            else if (isTalrora)
            {
                theoretischeHuur = GetHuur(accommodatie, vanaf, totEnMet);
            }
            else
            {
                // Scales the actual rent up to full occupancy: 600 earned at 0.25 rented gives
                // 2400.
                theoretischeHuur = (resultaat.WerkelijkeHuur / (resultaat.PercentageVerhuurd * 100)) * 100;
            }

            resultaat.TheoretischeHuur = theoretischeHuur;

            return resultaat;
        }
    }
}
