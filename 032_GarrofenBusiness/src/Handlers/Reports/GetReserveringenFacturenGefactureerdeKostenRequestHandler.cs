/*
 * Builds a report list of reservation placeholders that keeps only their invoiced extra-cost
 * lines. Handle picks one of two paths. For cash-register requests, FromCashRegister finds
 * reservations with a marker line holding the prefix and the From date, then keeps only the lines
 * between that marker and the next marker of another date. Otherwise, reservations are chosen by
 * invoice date, or by a paid collective invoice, within the range, and only lines for the chosen
 * extra costs are kept. Both paths query ids, order them by arrival date, load placeholders and
 * then filter their lines in memory.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.Models;

namespace Garrofen.Business.Handlers.Reports
{
    public class GetReserveringenFacturenGefactureerdeKostenRequestHandler : IHandle<GetReserveringenFacturenGefactureerdeKostenRequest, List<ReserveringPlaceholder>>
    {
        private readonly IUnitOfWork _unitOfWork;
        private readonly ICreateReserveringPlaceholders _reserveringPlaceholders;
        private readonly Interfaces.ISettingsController _settings;

        public GetReserveringenFacturenGefactureerdeKostenRequestHandler(IUnitOfWork unitOfWork, ICreateReserveringPlaceholders createReserveringPlaceholders, Interfaces.ISettingsController settings)
        {
            this._reserveringPlaceholders = createReserveringPlaceholders;
            this._settings = settings;
            this._unitOfWork = unitOfWork;
        }

        public List<ReserveringPlaceholder> FromCashRegister(GetReserveringenFacturenGefactureerdeKostenRequest message)
        {
            // Unlike Handle, status 1 is accepted here as well.
            var statussen = new[] { 2, 10, 16, 1 }; //Afgerond OF Moet nog betalen OF Gecheckout OF Ingecheckt
            
            var settings = _settings.GetSettings();

            string prefix = string.Empty;

            // Both formats keep the day padded and differ only in the month, so month 3 matches as
            // "03" or "3" in a marker description.
            string fromString = message.From.ToString("dd-MM-yyyy");
            string fromString2 = message.From.ToString("dd-M-yyyy");

            // The prefix decides which lines count as markers, so an empty setting falls back to
            // the fixed default text.
            if(string.IsNullOrWhiteSpace(settings.NuvopoDescription))
            {
                prefix = "- Op rekening gezet -";
            }
            else
            {
                prefix = settings.NuvopoDescription;
            }

            // Only lines without an extra-cost id can be markers. The query is not materialized,
            // so it becomes a subquery of the next statement.
            var reserveringRegelIds = _unitOfWork.ReserveringRegel.AsNoTracking().Join(_unitOfWork.Reservering.AsNoTracking(), reserveringRegel => reserveringRegel.Reservering, reservering => reservering.ID, (rr, r) => new { rr, r })
                .Where(r => statussen.Contains(r.r.Status) &&
                            r.r.IsDeleted == null &&
                            r.rr.Extrakosten == null &&
                            r.rr.Omschrijving.Contains(prefix) &&
                            (r.rr.Omschrijving.Contains(fromString) || r.rr.Omschrijving.Contains(fromString2)))
                .Select(h => h.r.ID);

            // Selecting from Reservering lists a reservation once, even when several of its lines
            // match. ToList runs the query.
            var reserveringIds = _unitOfWork.Reservering.AsNoTracking().Where(r => reserveringRegelIds.Contains(r.ID)).OrderBy(r => r.Aankomstdatum).Select(r => r.ID).ToList();
            // The same flag arguments are passed as in Handle.
            var placeholders = _reserveringPlaceholders.CreatePlaceholdersByIds(reserveringIds, false, false, true, false, false);

            var firstIndex = -1;

            foreach (var placeholder in placeholders)
            {
                // When no marker for this date exists, FindIndex gives -1 and RemoveRange(0, 0)
                // removes nothing. A marker at index 2 removes indices 0 to 2, including the
                // marker itself.
                firstIndex = placeholder.ReserveringRegels.FindIndex(r => r.Omschrijving.Contains(prefix) && (r.Omschrijving.Contains(fromString) || r.Omschrijving.Contains(fromString2)));
                placeholder.ReserveringRegels.RemoveRange(0, firstIndex + 1);
                // Searches the already trimmed list for the next marker that holds neither date
                // format.
                firstIndex = placeholder.ReserveringRegels.FindIndex(r => r.Omschrijving.Contains(prefix) && (!r.Omschrijving.Contains(fromString) && !r.Omschrijving.Contains(fromString2)));

                // Cuts that marker and every line after it, but only when it is found beyond index
                // 0.
                if (firstIndex > 0)
                {
                    placeholder.ReserveringRegels.RemoveRange(firstIndex, placeholder.ReserveringRegels.Count - firstIndex);
                }

                if (!String.IsNullOrWhiteSpace(message.ExtraKostenGroup))
                {
                    // With a group given, lines without an extra cost or from another group are
                    // also dropped. Remaining marker lines are removed in both branches.
                    placeholder.ReserveringRegels.RemoveAll(r => r.Omschrijving.Contains(prefix) || r.ExtraKosten == null || r.ExtraKosten.Groep != message.ExtraKostenGroup);
                }
                else
                {
                    placeholder.ReserveringRegels.RemoveAll(r => r.Omschrijving.Contains(prefix));
                }
            }
            
            return placeholders;
        }

        public List<ReserveringPlaceholder> Handle(GetReserveringenFacturenGefactureerdeKostenRequest message)
        {
            // Cash-register requests use date-stamped marker lines instead of invoice dates.
            if(message.FromCashRegister)
            {
                return FromCashRegister(message);
            }


            var statussen = new[] { 2, 10, 16 }; //Afgerond OF Moet nog betalen OF Gecheckout
            var extraKostenIds = new List<int>();

            // A single extra cost takes precedence over a group. With neither, the list stays
            // empty, and the later checks then accept any extra cost.
            if (message.ExtraKosten != null)
            {
                extraKostenIds.Add((int)message.ExtraKosten);
            }
            else if (!String.IsNullOrWhiteSpace(message.ExtraKostenGroup))
            {
                extraKostenIds.AddRange(_unitOfWork.ExtraKosten.FindWhere(k => k.Group == message.ExtraKostenGroup && k.IsDeleted == null).Select(k => k.ID));
            }

            // Invoice dates carry the time they were made, so the last day counts whole.
            var tot = message.Until.Date.AddDays(1);
            // ToList materializes the ids so they can be used in Contains in the next query. From
            // day 1 until day 3 gives tot as the start of day 4.
            var verzamelids = _unitOfWork.Reservering.FindAll().Where(res => res.Status == 15 && //Alleen betaalde verzamelfacturen mogen worden meegenomen:
                                                                                    res.Factuurdatum >= message.From.Date && res.Factuurdatum < tot).Select(res => res.ID).ToList();

            // A reservation qualifies when it belongs to a collective invoice found above or was
            // invoiced itself in the range. It must also have at least one line with a wanted
            // extra cost.
            var reserveringRegelIds = _unitOfWork.ReserveringRegel.AsNoTracking().Join(_unitOfWork.Reservering.AsNoTracking(), reserveringRegel => reserveringRegel.Reservering, reservering => reservering.ID, (rr, r) => new { rr, r })
                .Where(r => ((r.r.VerzamelFactuurID != null && verzamelids.Contains((int)r.r.VerzamelFactuurID)) || //Verzamelfacturen
                             (r.r.Factuurdatum >= message.From.Date && r.r.Factuurdatum < tot)) && //Of de facturen welke aangemaakt zijn tussen de gekozen data
                            statussen.Contains(r.r.Status) && //Afgerond, moet nog betalen en/of gecheckout
                            (r.r.IsDeleted == null) &&
                            (r.rr.Extrakosten != (int?)null && (!extraKostenIds.Any() || extraKostenIds.Contains((int)r.rr.Extrakosten)))) //Wel extra kosten, en zo ja deze extra kosten wel in de te meenemen lijst staan
                .Select(h => h.r.ID);
            
            var reserveringIds = _unitOfWork.Reservering.AsNoTracking().Where(r => reserveringRegelIds.Contains(r.ID)).OrderBy(r => r.Aankomstdatum).Select(r => r.ID).ToList();

            var placeholders = _reserveringPlaceholders.CreatePlaceholdersByIds(reserveringIds, false, false, true, false, false);

            //Alleen de reserveringregels met extra kosten uit de te meenemen lijst behouden
            foreach (var placeholder in placeholders)
            {
                // Reapplies the extra-cost filter to the loaded lines. Other lines of a matching
                // reservation are dropped, and lines with a null ExtraKosten are always removed.
                placeholder.ReserveringRegels = placeholder.ReserveringRegels.Where(rr => rr.ExtraKosten != null && (extraKostenIds.Any() == false || extraKostenIds.Contains((int)rr.ExtraKosten.Id))).ToList();
            }

            return placeholders;
        }
    }
}
