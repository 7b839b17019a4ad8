/*
 * Answers a request for extra-cost records either in full or as an incremental update to a list
 * the caller already holds. A moment string carries two tick-count timestamps. Rows changed or
 * deleted after the first are read from the database, optionally limited to parks whose platform
 * API key matches the request, and projected so that only the image's byte length is loaded. Their
 * country, price and accommodation links are fetched, partly as batched Future queries, and passed
 * to LoadLanden, LoadPrijzen and LoadAccommdaties. The fresh rows then replace stale copies in the
 * caller's list, deleted rows are dropped, and accommodation links are reloaded for the whole list
 * when accommodations changed after the second timestamp.
 */
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Messaging.Interfaces;
using Garrofen.Business.Requests;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Data;
using System;
using System.Data.Entity;
using System.Data.Entity.SqlServer;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers
{
    public partial class FetchAllCostsRequestHandler : IHandleAsync<FetchAllCostsRequest, List<ExtraKosten>>, IHandle<FetchAllCostsRequest, List<ExtraKosten>>
    {

        #region Async Methods

        /// <summary>
        /// The body contains no await, so all work runs synchronously before the returned task
        /// completes.
        /// </summary>
        public async Task<List<ExtraKosten>> HandleAsync(FetchAllCostsRequest message)
        {
            // Expects moment as "kostenTicks.accTicks". For example "100.200" gives changedKosten
            // at tick 100 and changedAcc at tick 200.
            List<ExtraKosten> FetchUpdate(string moment, List<ExtraKosten> kosten)
            {
                DateTime changedKosten = DateTime.MinValue;
                DateTime changedAcc = DateTime.MinValue;
                var extras = new List<ExtraKosten>();
                // If moment or kosten is null, both timestamps stay at MinValue and the starting
                // list is empty, so the caller gets a full fetch.
                if (moment != null && kosten != null)
                {
                    // A moment without a dot throws IndexOutOfRangeException, and non-numeric
                    // parts throw FormatException. The catch resets to the full-fetch state,
                    // discarding the caller's list.
                    try
                    {
                        changedKosten = new DateTime(long.Parse(moment.Split('.')[0]));
                        changedAcc = new DateTime(long.Parse(moment.Split('.')[1]));
                        extras = kosten;
                    }
                    catch
                    {
                        changedKosten = DateTime.MinValue;
                        changedAcc = DateTime.MinValue;
                        extras = new List<ExtraKosten>();
                    }
                }

                // IsDeleted acts as a deletion timestamp here, so rows deleted after the moment
                // are returned too and can be removed from the caller's list below. With MinValue
                // as the moment, nearly every row qualifies.
                var query = _UnitOfWork.ExtraKosten.AsNoTracking().Where(k => k.IsDeleted > changedKosten || k.DatumtijdLaatstGewijzigd > changedKosten);

                if (!string.IsNullOrWhiteSpace(message.PlatformKey))
                {
                    // Only costs attached to a park with the matching platform key are kept. Costs
                    // with no ParkID are excluded entirely whenever a key is given.
                    var parkconfigs = _UnitOfWork.Park.FindWhere(p => p.GarrofenPlatformLoginAPIKey == message.PlatformKey).Select(p => p.ID);
                    query = query.Where(q => q.ParkID != null).Where(q => parkconfigs.Contains(q.ParkID.Value));
                }

                // DataLength is evaluated in SQL, so the image bytes never leave the database;
                // only their size is read.
                var updatedcosts = query.Select(k => new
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
                    k.CancelConformPercentage,
                    k.KostenTouroperatorBerekenen,
                    k.PayOnArrival,
                    k.Leeftijdgroepen,
                    k.XdagenFirstDay,
                    k.XdagenSecondDay,
                    k.IsOptionalForOwner,
                    k.NumberOfFreeItems,
                    k.ExcludeFromInvoice,
                    k.Disabled,
                    Afbeelding = SqlFunctions.DataLength(k.Afbeelding)
                });
                // The cost query runs here.
                var costs = updatedcosts.ToList();

                // A null image length becomes 0 in AfbeeldingLength.
                List<ExtraKosten> extrs = costs.ConvertAll(k => new ExtraKosten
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

                var ids = extrs.Select(k => k.ID).ToList();
                // Future queries are deferred and batched; all pending ones run together in one
                // round trip when the first is enumerated.
                var specialisations = _UnitOfWork.ExtraKostenLand.FindAll().Where(k => ids.Contains(k.ExtraKosten)).Future();
                var prices = _UnitOfWork.ExtraKostenPrijs.FindAll().Where(k => ids.Contains(k.ExtraKosten)).Future();
                // Ids of accommodations that are not deleted and were modified after changedAcc.
                // These ids are only tested for existence further down.
                var accommodations = _UnitOfWork.Accommodatie.FindWhere(a => a.IsDeleted == null && a.DatumtijdLaatstGewijzigd > changedAcc).Select(a => a.ID).Future();
                // ToList runs this query immediately, separate from the Future batch.
                var accconnections = _UnitOfWork.AccommodatieKosten.FindAll().Where(k => ids.Contains(k.ExtraKosten)).ToList();

                LoadLanden(extrs, specialisations);
                LoadPrijzen(extrs, prices);
                LoadAccommdaties(extrs, accconnections);

                // Fresh rows replace older copies by ID. For example, a held list 1,2,3 plus fresh
                // rows 2 and 4 becomes 1,2(new),4, with 3 still present.
                extras.RemoveAll(k => ids.Contains(k.ID));
                extras.AddRange(extrs);

                // Removes rows that carry a deletion time, both rows held earlier and rows just
                // fetched. In the example, if fresh row 2 were deleted, only 1 and 4 would remain.
                extras.RemoveAll(k => k.IsDeleted.HasValue);

                // Skipped on a full fetch (changedAcc is MinValue), because the links loaded above
                // already cover every returned cost.
                if (accommodations.Any() && changedAcc != DateTime.MinValue)
                {
                    // Ids are rebuilt from the merged list, because costs carried over from the
                    // caller were not part of the first link query.
                    ids = extras.Select(k => k.ID).ToList();
                    accconnections = _UnitOfWork.AccommodatieKosten.FindAll().Where(k => ids.Contains(k.ExtraKosten)).ToList();
                    LoadAccommdaties(extras, accconnections);
                }
                return extras;
            }

            // Both inputs come from the request. A null Moment or Kosten turns the call into a
            // full fetch.
            return FetchUpdate(message.Moment, message.Kosten);
        }

        #endregion
    }
}
