/*
 * Totals extra costs over a set of reservations for reports. ReserveringlijstPlaceholder is a list
 * of ReserveringPlaceholder, and its KostenTotalen method walks every reservation line. It groups
 * the lines by the description of their extra cost and sums Aantal and Termijn into KostenTotalen
 * rows, in order of first appearance.
 */
using System.Collections.Generic;
using ReserveringenDto = Garrofen.Data.Models.Reservering;

namespace Garrofen.Business.Interfaces.Models.Reports
{
    /// <summary>
    /// One total row: cost description, summed Aantal, summed Termijn, and the AltijdToevoegen flag
    /// of the first line seen.
    /// </summary>
    public class KostenTotalen
    {
        public string Kosten { get; set; }
        public decimal Aantal { get; set; }
        public decimal Termijn { get; set; }
        public bool AltijdToevoegen { get; set; }
    }
    public class ReserveringlijstPlaceholder : List<ReserveringPlaceholder>
    {
        /// <summary>
        /// Lines with no extra cost, or with an Id of 0 or less, are skipped. With
        /// OnlyOptionalCosts true, lines whose cost has AltijdToevoegen set are skipped too; with
        /// false, every remaining line counts.
        /// </summary>
        public List<KostenTotalen> KostenTotalen(bool OnlyOptionalCosts)
        {
            List<KostenTotalen> retval = new List<KostenTotalen>();
            foreach (var item in this)
            {
                foreach (var kosten in item.ReserveringRegels)
                {
                    if (OnlyOptionalCosts)
                    {
                        if (kosten.ExtraKosten != null && kosten.ExtraKosten.Id > 0 && kosten.ExtraKosten.AltijdToevoegen != OnlyOptionalCosts)
                        {
                            // Matching uses the description only, so two costs with the same
                            // Omschrijving merge into one row that keeps the first AltijdToevoegen
                            // flag; each lookup scans the list linearly.
                            var currentCost = retval.Find(k => k.Kosten == kosten.ExtraKosten.Omschrijving);
                            if (currentCost != null)
                            {
                                // A null Aantal or Termijn counts as 0: lines of one cost with (2,
                                // 10) and (null, 5) give a single row with Aantal 2 and Termijn
                                // 15.
                                currentCost.Aantal += kosten.Aantal.GetValueOrDefault();
                                currentCost.Termijn += kosten.Termijn.GetValueOrDefault();
                            }
                            else
                            {
                                retval.Add(new KostenTotalen()
                                {
                                    Aantal = kosten.Aantal.GetValueOrDefault(),
                                    Termijn = kosten.Termijn.GetValueOrDefault(),
                                    Kosten = kosten.ExtraKosten.Omschrijving,
                                    AltijdToevoegen = kosten.ExtraKosten.AltijdToevoegen
                                });
                            }
                        }
                    }
                    else
                    {
                        if (kosten.ExtraKosten != null && kosten.ExtraKosten.Id > 0)
                        {
                            var currentCost = retval.Find(k => k.Kosten == kosten.ExtraKosten.Omschrijving);
                            if (currentCost != null)
                            {
                                currentCost.Aantal += kosten.Aantal.GetValueOrDefault();
                                currentCost.Termijn += kosten.Termijn.GetValueOrDefault();
                            }
                            else
                            {
                                retval.Add(new KostenTotalen()
                                {
                                    Aantal = kosten.Aantal.GetValueOrDefault(),
                                    Termijn = kosten.Termijn.GetValueOrDefault(),
                                    Kosten = kosten.ExtraKosten.Omschrijving,
                                    AltijdToevoegen = kosten.ExtraKosten.AltijdToevoegen
                                });
                            }
                        }
                    }
                }
            }

            return retval;
        }
    }
}
