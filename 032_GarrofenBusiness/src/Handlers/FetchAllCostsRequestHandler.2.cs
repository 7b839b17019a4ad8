/*
 * Incrementally refreshes a caller's cached list of extra-cost records. The caller sends a token
 * holding two tick counts and its previous list. The handler reads only the costs changed or
 * deleted after the first time, optionally limited to parks matching a platform key, and leaves
 * out the image bytes. It batch-loads their countries, prices and accommodation links, merges them
 * into the cached list and drops deleted records. If accommodations changed after the second time,
 * links are reloaded for the whole merged list, and a malformed token leads to a full reload.
 */
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using LinqKit;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Entity;
using System.Data.Entity.SqlServer;
using System.Linq;
using System.Threading.Tasks;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public partial class FetchAllCostsRequestHandler : IHandleAsync<FetchAllCostsRequest, List<ExtraKosten>>
    {
        /// <summary>
        /// Returns the merged list; when the token is valid this is the caller's own list, changed
        /// in place.
        /// </summary>
        public async Task<List<ExtraKosten>> HandleAsync(FetchAllCostsRequest message)
        {
            // MinValue means no lower bound, so the default is a full load of every record.
            var changedKosten = DateTime.MinValue;
            var changedAcc = DateTime.MinValue;
            var extraKostensDb = new List<ExtraKosten>();

            // The token and the cached list are needed together; if either is null the handler
            // starts from an empty list and loads everything.
            if (message.extraKostenDataLearntAt != null && message.extraKostensDb != null)
                try
                {
                    // The token is two tick counts separated by a dot: "100.200" gives 100 ticks
                    // for costs and 200 ticks for accommodations. A missing second part, or text
                    // that is not a number, throws into the catch below.
                    changedKosten = new DateTime(long.Parse(message.extraKostenDataLearntAt.Split('.')[0]));
                    changedAcc = new DateTime(long.Parse(message.extraKostenDataLearntAt.Split('.')[1]));
                    extraKostensDb = message.extraKostensDb;
                }
                catch
                {
                    // If something goes wrong, we just refresh our items
                    changedKosten = DateTime.MinValue;
                    // The cost time may already be set when the second part fails, so all three
                    // values are reset to avoid mixing a partial token with an empty list.
                    changedAcc = DateTime.MinValue;
                    extraKostensDb = new List<ExtraKosten>();
                }

            // Get Added/Changed ExtraKosten

            IQueryable<ExtraKosten> KostenDb = _kcn._UnitOfWork.ExtraKosten.AsNoTracking().Where(k => (k.IsDeleted > changedKosten || k.DatumtijdLaatstGewijzigd > changedKosten));

            // Once a platform key is given, costs with a null ParkID are left out, as are costs
            // whose park has a different key.
            if (!string.IsNullOrWhiteSpace(message.PlatformKey))
            {
                // This yields the IDs of the parks whose key matches the request.
                var parkconfigs = _kcn._UnitOfWork.Park.FindWhere(p => p.GarrofenPlatformLoginAPIKey == message.PlatformKey).Select(p => p.ID);
                KostenDb = KostenDb.Where(q => q.ParkID != null && parkconfigs.Contains((int)q.ParkID));
            }

            // Read extra costs from the database

            var extraKostensFromDb = await KostenDb.Select(k => new
            {
                k.ID,
                k.Code,
                k.Eenheid,
                k.PrijsInclusiefBtw,
                k.AltijdToevoegen,
                k.KortingOvernemen,
                k.PrijsSoort,
                k.BtwPercentage,
                k.TeruggaveBijAnnuleren,
                k.OnlineTeBoeken,
                k.Guid,
                k.Grootboekrekening,
                k.SpecificatieCode,
                k.MaxPrijs,
                k.PrijsInclusiefBtwMax,
                k.MaxSoort,
                k.MaxAantal,
                k.Voorraad,
                k.OmzetVoorEigenaar,
                k.MinPrijs,
                k.PrijsInclusiefBtwMin,
                k.MinSoort,
                k.DatumtijdLaatstGewijzigd,
                k.IsDeleted,
                k.InHuurVoorPercentage,
                k.BerekenenOverInclusief,
                k.VanTotDatum,
                k.Regelnummer,
                k.KostenSoortTD,
                k.IngebrepenBijHuur,
                k.Group,
                k.ProvisieBerekenen,
                k.ChannelId,
                k.KortingEigenaren,
                k.AantalCorrectie,
                k.Xdagen,
                k.Leeftijdgroepen,
                k.CancelConformPercentage,
                Afbeelding = SqlFunctions.DataLength(k.Afbeelding),
                k.XdagenFirstDay,
                k.XdagenSecondDay,
                k.IsOptionalForOwner,
                k.NumberOfFreeItems,
                k.KostenTouroperatorBerekenen,
                k.PayOnArrival,
                k.ExcludeFromInvoice,
                k.Disabled
            }).ToListAsync();

            // AfbeeldingLength takes the byte length of the image computed in SQL, so the image
            // itself is never transferred; a null image gives 0.
            var extraKostenDb = extraKostensFromDb.ConvertAll(k => new ExtraKosten
            {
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
                MaxAantal = k.MaxAantal,
                Voorraad = k.Voorraad,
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
                Leeftijdgroepen = k.Leeftijdgroepen,
                CancelConformPercentage = k.CancelConformPercentage,
                AfbeeldingLength = k.Afbeelding.GetValueOrDefault(),
                XdagenFirstDay = k.XdagenFirstDay,
                XdagenSecondDay = k.XdagenSecondDay,
                IsOptionalForOwner = k.IsOptionalForOwner,
                NumberOfFreeItems = k.NumberOfFreeItems,
                KostenTouroperatorBerekenen = k.KostenTouroperatorBerekenen,
                PayOnArrival = k.PayOnArrival,
                ExcludeFromInvoice = k.ExcludeFromInvoice,
                Disabled = k.Disabled
            });

            // Build list of IDs to load the related collections for

            var ids = extraKostenDb.Select(k => k.ID).ToList();

            // Load related data for the extra costs in batches so we don't have to do lots of one-off sql queries

            var extraKostenLandenFuture = _kcn._UnitOfWork.ExtraKostenLand.FindAll()
                                                   .Where(k => ids.Contains(k.ExtraKosten))
                                                   .Future();

            // The Future queries come from Z.EntityFramework.Plus; they are deferred so that
            // pending futures run together in a single round trip.
            var extraKostenPrijsFuture = _kcn._UnitOfWork.ExtraKostenPrijs.FindAll()
                                                   .Where(k => ids.Contains(k.ExtraKosten))
                                                   .Future();

            // This query finds accommodations that are not deleted and changed after the
            // accommodation time; only whether any exist is used below.
            var accommodatieIdsFuture = _kcn._UnitOfWork.Accommodatie
                                                   .FindWhere(a => a.IsDeleted == null
                                                              && a.DatumtijdLaatstGewijzigd > changedAcc)
                                                   .Select(a => a.ID)
                                                   .Future();

            // Accommodation links for the fetched costs are loaded straight away with an ordinary
            // query.
            var accommodatieKostenDb = await _kcn._UnitOfWork.AccommodatieKosten
                                            .FindAll()
                                            .Where(k => ids.Contains(k.ExtraKosten))
                                            .ToListAsync();

            // Load the lists into the ExtraKosten objects from the batches

            _kcn.LoadLanden(extraKostenDb, extraKostenLandenFuture);
            // The two futures are handed over unresolved.
            _kcn.LoadPrijzen(extraKostenDb, extraKostenPrijsFuture);
            // The name of this helper is spelled this way in the code and must be called as
            // written.
            _kcn.LoadAccommdaties(extraKostenDb, accommodatieKostenDb);

            // Update State

            extraKostensDb.RemoveAll(k => ids.Contains(k.ID));
            // Stale copies were removed on the line above, so adding now leaves no duplicate IDs.
            // Example: cache {1,2,3} and fetched {2 changed, 3 deleted, 4 new} becomes {1} after
            // removal and {1,2,3,4} after adding.
            extraKostensDb.AddRange(extraKostenDb);
            // Records marked deleted are dropped, including tombstones that were just fetched; the
            // example ends as {1,2,4}.
            extraKostensDb.RemoveAll(k => k.IsDeleted.HasValue);

            // A full load is skipped because its links are already fresh. Cached records that were
            // not refetched may still hold outdated accommodation links, so this branch reloads
            // them.
            if (accommodatieIdsFuture.Any() && (changedAcc != DateTime.MinValue))
            {
                // The IDs are rebuilt from the whole merged list, not only from the rows fetched
                // in this round.
                ids = extraKostensDb.Select(k => k.ID).ToList();

                var accommodatieKostenDb2 = await _kcn._UnitOfWork.AccommodatieKosten
                                                .FindAll()
                                                .Where(k => ids.Contains(k.ExtraKosten))
                                                .ToListAsync();

                // Links are attached again, this time for every cached record.
                _kcn.LoadAccommdaties(extraKostensDb, accommodatieKostenDb2);
            }

            // No new token is built here.
            return extraKostensDb;
        }
    }
}
