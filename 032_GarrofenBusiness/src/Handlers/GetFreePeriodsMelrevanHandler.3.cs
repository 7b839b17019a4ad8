/*
 * Builds the list of extra cost records that are not marked deleted, each with its price rows
 * attached, for the free-period handler to use. A first query reads the cost rows in a single
 * round trip, and for the image it carries only its size. The ID list from that result then drives
 * a second query that fetches all matching price rows at once. The price rows are then grouped in
 * memory onto each record. Neither query attaches entities to the change tracker.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Requests;
using Garrofen.Data.Helpers;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;

namespace Garrofen.Business.Handlers
{
    public partial class GetFreePeriodsMelrevanHandler : IHandleAsync<GetFreePeriodsMelrevanRequest, List<BoekingsTabelWithCost>>
    {
        /// <summary>
        /// Returns new ExtraKosten objects built from a projection, so they are detached. Their
        /// Afbeelding bytes are never loaded, and AfbeeldingLength holds the image size instead.
        /// Saving these objects back through the unit of work would need care for that reason.
        /// </summary>
        private async Task<List<ExtraKosten>> GetExtraKostenAsync()
        {
            // Filters run in SQL: only rows whose IsDeleted is null count as active. The anonymous
            // projection lets the database return DataLength of the image column instead of its
            // bytes, so large images are never transferred.
            List<ExtraKosten> projection = (await _UnitOfWork.ExtraKosten.AsNoTracking().Where(k => k.IsDeleted == null).Select(k =>
          
            new {
                ID = k.ID,
                Code = k.Code,
                Eenheid = k.Eenheid,
                PrijsInclusiefBtw = k.PrijsInclusiefBtw,
                AltijdToevoegen = k.AltijdToevoegen,
                KortingOvernemen = k.KortingOvernemen,
                PrijsSoort = k.PrijsSoort,
                BtwPercentage = k.BtwPercentage,
                TeruggaveBijAnnuleren = k.TeruggaveBijAnnuleren,
                OnlineTeBoeken = k.OnlineTeBoeken,
                Guid = k.Guid,
                Grootboekrekening = k.Grootboekrekening,
                SpecificatieCode = k.SpecificatieCode,
                MaxPrijs = k.MaxPrijs,
                PrijsInclusiefBtwMax = k.PrijsInclusiefBtwMax,
                MaxSoort = k.MaxSoort,
                OmzetVoorEigenaar = k.OmzetVoorEigenaar,
                MinPrijs = k.MinPrijs,
                PrijsInclusiefBtwMin = k.PrijsInclusiefBtwMin,
                MinSoort = k.MinSoort,
                DatumtijdLaatstGewijzigd = k.DatumtijdLaatstGewijzigd,
                IsDeleted = k.IsDeleted,
                InHuurVoorPercentage = k.InHuurVoorPercentage,
                BerekenenOverInclusief = k.BerekenenOverInclusief,
                VanTotDatum = k.VanTotDatum,
                Regelnummer = k.Regelnummer,
                KostenSoortTD = k.KostenSoortTD,
                IngebrepenBijHuur = k.IngebrepenBijHuur,
                Group = k.Group,
                ProvisieBerekenen = k.ProvisieBerekenen,
                ChannelId = k.ChannelId,
                KortingEigenaren = k.KortingEigenaren,
                AantalCorrectie = k.AantalCorrectie,
                Xdagen = k.Xdagen,
                CancelConformPercentage = k.CancelConformPercentage,
                KostenTouroperatorBerekenen = k.KostenTouroperatorBerekenen,
                AankomstVanaf = k.AankomstVanaf,
                AankomstTotEnMet = k.AankomstTotEnMet,
                Leeftijdgroepen = k.Leeftijdgroepen,
                CostCondition = k.CostCondition,
                Afbeelding = SqlFunctionsHelper.DataLength(k.Afbeelding),
            }).ToListAsync()).ConvertAll(k =>
            new ExtraKosten{
                ID = k.ID,
                Code = k.Code,
                Eenheid = k.Eenheid,
                PrijsInclusiefBtw = k.PrijsInclusiefBtw,
                AltijdToevoegen = k.AltijdToevoegen,
                KortingOvernemen = k.KortingOvernemen,
                PrijsSoort = k.PrijsSoort,
                BtwPercentage = k.BtwPercentage,
                TeruggaveBijAnnuleren = k.TeruggaveBijAnnuleren,
                OnlineTeBoeken = k.OnlineTeBoeken,
                Guid = k.Guid,
                Grootboekrekening = k.Grootboekrekening,
                SpecificatieCode = k.SpecificatieCode,
                MaxPrijs = k.MaxPrijs,
                PrijsInclusiefBtwMax = k.PrijsInclusiefBtwMax,
                MaxSoort = k.MaxSoort,
                OmzetVoorEigenaar = k.OmzetVoorEigenaar,
                MinPrijs = k.MinPrijs,
                PrijsInclusiefBtwMin = k.PrijsInclusiefBtwMin,
                MinSoort = k.MinSoort,
                DatumtijdLaatstGewijzigd = k.DatumtijdLaatstGewijzigd,
                IsDeleted = k.IsDeleted,
                InHuurVoorPercentage = k.InHuurVoorPercentage,
                BerekenenOverInclusief = k.BerekenenOverInclusief,
                VanTotDatum = k.VanTotDatum,
                Regelnummer = k.Regelnummer,
                KostenSoortTD = k.KostenSoortTD,
                IngebrepenBijHuur = k.IngebrepenBijHuur,
                Group = k.Group,
                ProvisieBerekenen = k.ProvisieBerekenen,
                ChannelId = k.ChannelId,
                KortingEigenaren = k.KortingEigenaren,
                AantalCorrectie = k.AantalCorrectie,
                Xdagen = k.Xdagen,
                CancelConformPercentage = k.CancelConformPercentage,
                AfbeeldingLength = k.Afbeelding.GetValueOrDefault(),
                KostenTouroperatorBerekenen = k.KostenTouroperatorBerekenen,
                AankomstVanaf = k.AankomstVanaf,
                AankomstTotEnMet = k.AankomstTotEnMet,
                CostCondition = k.CostCondition,
                Leeftijdgroepen = k.Leeftijdgroepen,
            });

            // The IDs are collected after the first query has finished, so the price lookup covers
            // exactly the cost rows returned above. If no cost rows are active, the list is empty
            // and the next query returns no prices.
            var ids = projection.Select(k=>k.ID).ToList();
            // The filter on the ID list is translated to an IN clause in SQL. That loads prices
            // for all costs in one query instead of one query per cost. Like the cost rows, the
            // price rows are read untracked.
            List<ExtraKostenPrijs> extraKostenPrijzen = await _UnitOfWork.ExtraKostenPrijs.AsNoTracking().Where(b=>ids.Contains(b.ExtraKosten)).ToListAsync();
            
            // Each price row is matched to its parent by comparing its ExtraKosten foreign key
            // with the record's ID.
            foreach (var acc in projection)
            {
                // A fresh list is assigned to every record, so a cost with no price rows ends up
                // with an empty collection rather than null.
                acc.ExtraKostenPrijs = new List<ExtraKostenPrijs>();
                // This scans the full price list once per cost, so the work grows with costs times
                // prices. For example, 40 costs and 200 prices make 8,000 comparisons. No ordering
                // is applied, so the prices keep the order in which the query returned them.
                var acitems = extraKostenPrijzen.Where(i => i.ExtraKosten == acc.ID).ToList();
                foreach (var aci in acitems)
                {
                
                    acc.ExtraKostenPrijs.Add(aci);
                }
            }

            // The same list built from the projection is returned, now with every record's
            // ExtraKostenPrijs filled in.
            return projection;
        }
    }
}
