/*
 * Copies a batch of incoming cost records onto stored extra-cost entities. The helper is primed
 * with the message's external ids and with the languages, and it supplies an entity for each id
 * and a VAT percentage entity for each percentage value. Every item's scalar fields are copied
 * over. Two child collections are then merged: per-language descriptions keyed on language, and
 * dated prices keyed on start date. All changes are committed together after the loop.
 */
using System.Linq;
using System.Threading.Tasks;
using Garrofen.Business.Interfaces;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using ServiceStack.FluentValidation;
using ServiceStack.Logging;
using Definitions = Garrofen.OTA.Classes.Definitions;

namespace Garrofen.Business.Handlers.OTA
{
    public class CostsRequestHandler : IHandleAsync<CostsRequest, Definitions.CostsResponse>
    {
        private readonly IUnitOfWork _unitOfWork;
        private ILog _log;
        private readonly IExternalIdHelper _findByExternalIds;
        private readonly IMergeSubcollections _mergeSubcollections;

        public CostsRequestHandler(IUnitOfWork unitOfWork, IExternalIdHelper findByExternalIds, IMergeSubcollections mergeSubcollections)
        {
            _mergeSubcollections = mergeSubcollections;
            _unitOfWork = unitOfWork;
            _findByExternalIds = findByExternalIds;
            _log = LogManager.GetLogger(GetType());
        }

        public async Task<Definitions.CostsResponse> Handle(CostsRequest message)
        {
            _log.Info(message);
            string[] externId = message.Costs.Select(a => a.Id).ToArray();
            _findByExternalIds.InitCosts(externId, false);
            _findByExternalIds.InitLanguages(true);

            // Unlike the other handlers, here the entities are fetched before bulk mode is set on
            // the unit of work.
            var costs = _findByExternalIds.GetOrCreateCost(externId);
            
            _unitOfWork.SetForBulkOperations();
            foreach (var item in message.Costs)
            {
                // Repeated ids in the message resolve to the same entity, and the last item's
                // values remain.
                var kst = costs.FirstOrDefault(k => k.ExternID == item.Id);
                kst.Code = item.Name;
                // The VAT reference is resolved from the percentage value itself through the
                // helper rather than copied as a number.
                kst.BtwPercentage1 = _findByExternalIds.GetOrCreateBtwPercentage(item.Percentage);
                kst.Eenheid = item.Unit;
                kst.PrijsInclusiefBtw = item.PriceIncludingTax;
                kst.AltijdToevoegen = item.Obligated;
                // Numeric codes are cast straight to enums with no range check, so a number with
                // no named member is stored as an unnamed enum value. The same holds for MaxSoort,
                // MinSoort and IngebrepenBijHuur.
                kst.PrijsSoort = (Data.Models.PrijsSoort)item.PriceType;
                kst.Xdagen = item.Xdays;
                kst.Memo = item.Memo;
                kst.TeruggaveBijAnnuleren = item.RefundByCancellation;
                kst.CancelConformPercentage = item.CancelByPercentage;
                kst.OnlineTeBoeken = item.OnlineAvailable;
                kst.Grootboekrekening = item.LedgerCode;
                kst.SpecificatieCode = item.SpecificationCode;
                kst.MaxPrijs = item.HasMaxPrice;
                kst.PrijsInclusiefBtwMax = item.MaxPrice;
                kst.MaxSoort = (Data.Models.PrijsSoort)item.MaxPriceType;
                kst.OmzetVoorEigenaar = item.OwnerRevenue;
                kst.MinPrijs = item.HasMinPrice;
                kst.PrijsInclusiefBtwMin = item.MinPrice;
                kst.MinSoort = (Data.Models.PrijsSoort)item.MinPriceType;
                kst.MaxAantal = item.MaxAmount;
                kst.IsDeleted = item.IsDeleted;
                kst.InHuurVoorPercentage = item.InRentForPercentage;
                kst.BerekenenOverInclusief = item.InRentForPercentageInclusiveTax;
                kst.VanTotDatum = item.FromuntilDate;
                kst.Regelnummer = item.rowNumber;
                kst.Voorraad = item.Stock;
                kst.KostenSoortTD = item.CostTypeTD;
                kst.IngebrepenBijHuur = (Data.Models.InbegrepenBijHuur)item.IncludingRentType;
                kst.Group = item.Group;
                kst.ProvisieBerekenen = item.CalculateProvision;
                kst.KostenTouroperatorBerekenen = item.CalculateTouroperatorCosts;
                kst.ChannelId = item.ChannelId;
                kst.KortingEigenaren = item.DiscountForOwners;
                kst.AantalCorrectie = item.AmountCorrection;
                
                
                // Descriptions are merged by language ID and carry both the short and the long
                // text.
                _mergeSubcollections.MergeCollections(kst.ExtraKostenLand, item.Descriptions,
                    (a, b) => a.Land == _findByExternalIds.GetOrCreateLanguage(b.LanguageId).ID,
                    (a, b) =>
                    {
                        a.Land = _findByExternalIds.GetOrCreateLanguage(b.LanguageId).ID;
                        a.Omschrijving = b.Description;
                        a.Beschrijving = b.DescriptionLong;
                        // A cost whose ID is still 0 cannot give a key value, so the row is linked
                        // through the navigation reference instead.
                        if (kst.ID == 0)
                        {
                            a.ExtraKosten1 = kst;
                        }
                        else
                            a.ExtraKosten = kst.ID;
                        _unitOfWork.ExtraKostenLand.Update(a);
                    }, a =>
                    {
                        a.ExtraKosten1 = null;
                        a.Taal = null;
                        _unitOfWork.ExtraKostenLand.Delete(a);
                    });
                // Prices are keyed on FromDate alone. Example: two incoming prices that both start
                // on the same date map to one row, so the second overwrites the first's price, end
                // date and intersect flag.
                _mergeSubcollections.MergeCollections(kst.ExtraKostenPrijs, item.CostsPrice,
                    (a, b) => a.VanafDatum == b.FromDate,
                    (a, b) =>
                    {
                        a.Prijs = b.Price;
                        a.VanafDatum = b.FromDate;
                        a.TotDatum = b.UntilDate;
                        a.TakePriceIfIntersects = b.TakePriceIfIntersects;
                        if (kst.ID == 0)
                        {
                            a.ExtraKosten1 = kst;
                        }
                        else
                            a.ExtraKosten = kst.ID;
                        _unitOfWork.ExtraKostenPrijs.Update(a);
                    }, a =>
                    {
                        // Only the parent navigation reference is cleared here, because price rows
                        // have no language reference.
                        a.ExtraKosten1 = null;
                        _unitOfWork.ExtraKostenPrijs.Delete(a);
                    });
                _unitOfWork.ExtraKosten.Update(kst);
            }
            // Change detection and the commit each happen once, after all costs and their child
            // rows are updated.
            _unitOfWork.DetectChanges();
            await _unitOfWork.CommitAsync();
            return new Definitions.CostsResponse
            {
                Success = true
            };
        }
    }
}
