/*
 * Builds per-accommodation revenue lists for reservations whose arrival date falls in a requested
 * range and whose status matches the requested document kinds. Handle turns the request flags into
 * status values, loads matching reservations with their customer and lines, then loads the
 * accommodations that have an owner and the IDs of extra-cost types that count as owner revenue.
 * Each reservation's qualifying rent and extra-cost amounts are summed and split evenly over its
 * owner accommodations, giving one item per accommodation entry.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers.Reports
{
    public class GetOmzetlijstEigenarenRequestHandler : IHandle<GetOmzetlijstEigenarenRequest, List<EigenarenOmzet>>
    {
        private readonly IUnitOfWork _unitOfWork;

        public GetOmzetlijstEigenarenRequestHandler(IUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        public List<EigenarenOmzet> Handle(GetOmzetlijstEigenarenRequest message)
        {
            // Each flag adds status values, and Facturen adds two of them (2 and 16); with no
            // flags set, the list stays empty.
            var statussen = new List<int>();
            if (message.Reserveringen)
            {
                statussen.Add(0);
            }
            if (message.Bevestigingen)
            {
                statussen.Add(1);
            }
            if (message.Facturen)
            {
                statussen.Add(2);
                statussen.Add(16);
            }

            // With no statuses selected, nothing can match, so an empty list is returned without
            // querying.
            if (!statussen.Any())
            {
                return new List<EigenarenOmzet>();
            }

            List<Reservering> reserveringen;

            // Both null and 0 mean no accommodation filter; otherwise only reservations having at
            // least one line for that accommodation are loaded.
            if (message.Accommodatie.HasValue && message.Accommodatie != 0)
            {
                var subQuery = _unitOfWork.ReserveringRegel.FindAll().Where(regel => message.Accommodatie == regel.Accommodatie).Select(regel => regel.Reservering);
                // Arrival dates are compared on their date part at both ends, so the range is
                // inclusive of the From and Until days whatever their time of day.
                reserveringen = (from r in _unitOfWork.Reservering.IncludeOptimized(r => r.Klant).IncludeOptimized(r => r.ReserveringRegel)
                                 where DbFunctions.TruncateTime(r.Aankomstdatum) >= message.From.Date && DbFunctions.TruncateTime(r.Aankomstdatum) <= message.Until.Date && statussen.Contains(r.Status) && r.IsDeleted == null && subQuery.Contains(r.ID)
                                 orderby r.Aankomstdatum
                                 select r).ToList();
            }
            else
            {
                reserveringen = (from r in _unitOfWork.Reservering.IncludeOptimized(r => r.Klant).IncludeOptimized(r => r.ReserveringRegel)
                                 where DbFunctions.TruncateTime(r.Aankomstdatum) >= message.From.Date && DbFunctions.TruncateTime(r.Aankomstdatum) <= message.Until.Date && statussen.Contains(r.Status) && r.IsDeleted == null
                                 orderby r.Aankomstdatum
                                 select r).ToList();
            }
            // Only accommodations that are not deleted and have an owner are kept, so rent lines
            // for any other accommodation yield no result entry.
            var accommodaties = (from a in _unitOfWork.Accommodatie.AsNoTracking()
                                 where a.IsDeleted == null && a.Eigenaar != null
                                 select new
                                 {
                                     iD = a.ID,
                                     naam = a.Naam
                                 }).ToList().ConvertAll(i => new Tuple<int, string>(i.iD, i.naam));

            // IDs of extra-cost types that are not deleted and are marked as owner revenue; only
            // lines pointing at these count as extra revenue.
            var extrakosten = _unitOfWork.ExtraKosten.AsNoTracking().Where(r => r.IsDeleted == null && r.OmzetVoorEigenaar == true).Select(k => k.ID).ToList();

            var resultaat = new Dictionary<int, EigenarenOmzet>();

            // Guards against handling the same reservation ID twice, so its revenue is never
            // counted again.
            var eerderVerwerkt = new List<int>();

            foreach (var reservering in reserveringen)
            {
                if (!eerderVerwerkt.Contains(reservering.ID))
                {
                    decimal huuropbrengst = 0;
                    decimal extraopbrengst = 0;
                    eerderVerwerkt.Add(reservering.ID);
                    List<Tuple<int, string>> callBackAccommodaties = new List<Tuple<int, string>>();
                    foreach (ReserveringRegel lReserveringRegel in reservering.ReserveringRegel)
                    {
                        if (lReserveringRegel.Accommodatie != null &&
                            !lReserveringRegel.HideOnPrint &&
                            lReserveringRegel.RegelSoort == RegelSoort.Huur) // Huuropbrengst
                        {
                            // When an accommodation filter is active, rent lines for other
                            // accommodations are skipped, although extra-cost lines below are not
                            // filtered this way.
                            if (message.Accommodatie.GetValueOrDefault() != 0
                                && message.Accommodatie.GetValueOrDefault() != lReserveringRegel.Accommodatie.Value)
                            {
                                continue;
                            }
                            // Rent is summed before the owner lookup, so a line whose
                            // accommodation lacks an owner still adds to the total that is split
                            // among the ones that have one.
                            huuropbrengst += lReserveringRegel.PrijsExclusief;
                            var aAccommodatie = accommodaties.SingleOrDefault(a => a.Item1 == lReserveringRegel.Accommodatie.GetValueOrDefault());
                            if (aAccommodatie == null)
                            {
                                continue;
                            }
                            callBackAccommodaties.Add(aAccommodatie);
                        }
                        else if (lReserveringRegel.Extrakosten != null &&
                                 extrakosten.Any(ex => ex == lReserveringRegel.Extrakosten.GetValueOrDefault()))
                        {
                            // Reached only for lines that did not qualify as rent, since this is
                            // the else branch.
                            extraopbrengst += lReserveringRegel.PrijsExclusief;
                        }
                    }

                    // The list is never empty inside this loop, so dividing by its count is safe.
                    // For example, two rent lines for accommodations with owners, totalling 800 in
                    // rent and 100 in extras, give each accommodation 400 rent and 50 extra. If
                    // one accommodation appears on both lines, it gets two items of half each.
                    foreach (var nAccommodatie in callBackAccommodaties)
                    {
                        if (!resultaat.ContainsKey(nAccommodatie.Item1))
                        {
                            resultaat.Add(nAccommodatie.Item1, new EigenarenOmzet());
                        }
                        var data = resultaat[nAccommodatie.Item1];
                        data.Accommodatie = nAccommodatie.Item2;
                        // Items keep the arrival-date order of the query; missing commission
                        // values become 0.
                        var item = new EigenarenOmzetItem
                        {
                            Aankomstdatum = reservering.Aankomstdatum,
                            Vertrekdatum = reservering.Vertrekdatum,
                            Gast = @reservering.Klant.Contactpersoon,
                            Reserveringnummer = reservering.Reserveringnummer,
                            HuurOmzet = huuropbrengst/callBackAccommodaties.Count,
                            ExtraOmzet = extraopbrengst/callBackAccommodaties.Count,
                            ProvisieBedrag = reservering.ProvisieBedrag.GetValueOrDefault(0),
                            ProvisiePercentage = reservering.ProvisiePercentage.GetValueOrDefault(0),
                        };
                        data.Items.Add(item);
                    }
                }
            }

            // One EigenarenOmzet per accommodation that received at least one item.
            return resultaat.Values.ToList();
        }
    }
}
