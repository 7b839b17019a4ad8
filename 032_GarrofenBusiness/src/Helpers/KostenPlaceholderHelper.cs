/*
 * Fills a cost placeholder from an extra-cost record and picks the description for a given
 * country. The same placeholder is returned, unchanged when the record is null.
 */
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;

namespace Garrofen.Business.Helpers
{
    public class KostenPlaceholderHelper : IKostenPlaceholderHelper
    {
        public KostenPlaceholder LoadKosten(KostenPlaceholder baseKosten, ExtraKosten kostenToApply, long land)
        {
            if (kostenToApply == null)
            {
                return baseKosten;
            }

            baseKosten.AltijdToevoegen = kostenToApply.AltijdToevoegen;
            // Any fractional part of the VAT percentage is dropped by the cast to long.
            baseKosten.BtwPercentage = (long)kostenToApply.BtwPercentage;
            baseKosten.Code = kostenToApply.Code;
            baseKosten.Eenheid = kostenToApply.Eenheid;
            baseKosten.KortingOvernemen = kostenToApply.KortingOvernemen;
            baseKosten.PayOnArrival = kostenToApply.PayOnArrival;
            // The row whose Land equals land sets Omschrijving, and the row with Land 1 sets
            // NederlandseOmschrijving; when land is 1, one row fills both. Later matches overwrite
            // earlier ones, and with no match the old values stay.
            foreach (var item in kostenToApply.ExtraKostenLand)
            {
                if (item.Land == land)
                {
                    baseKosten.Omschrijving = item.Omschrijving;
                }

                if (item.Land == 1)
                {
                    baseKosten.NederlandseOmschrijving = item.Omschrijving;
                }
            }

            baseKosten.Memo = kostenToApply.Memo;
            baseKosten.PrijsInclusiefBtw = kostenToApply.PrijsInclusiefBtw;
            baseKosten.PrijsSoort = kostenToApply.PrijsSoort;
            baseKosten.Id = kostenToApply.ID;

            return baseKosten;
        }
    }
}
