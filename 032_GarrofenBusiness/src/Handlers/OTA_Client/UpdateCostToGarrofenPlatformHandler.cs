/*
 * Sends the extra-cost rows named in an update message to the Garrofen platform. Handle takes the
 * platform credentials from the first park row and loads the matching ExtraKosten rows with their
 * VAT percentage, price periods and language texts. It returns without sending if either
 * credential is blank. Otherwise it calls Init on the helper, maps every row to a Cost with nested
 * descriptions and prices, and sends all of them in one CostsRequest.
 */
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Requests.OTA_Client;
using Garrofen.Data.Interfaces;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes;
using Garrofen.OTA.Classes.Definitions;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Z.EntityFramework.Plus;

namespace Garrofen.Business.Handlers.OTA_Client
{
    public class UpdateCostToGarrofenPlatformHandler : IHandleAsync<UpdateCostToGarrofenPlatformRequest>
    {
        IUnitOfWork _unitOfWork;
        private readonly IGarrofenPlatformHelper garrofenPlatformHelper;

        public UpdateCostToGarrofenPlatformHandler(IUnitOfWork unitOfWork, IGarrofenPlatformHelper garrofenPlatformHelper)
        {
            this.garrofenPlatformHelper = garrofenPlatformHelper;
            _unitOfWork = unitOfWork;
        }

        public async Task Handle(UpdateCostToGarrofenPlatformRequest message)
        {
            // FirstOrDefault takes whichever park row the database returns first, and AsNoTracking
            // keeps that row out of the context's change tracking because it is only read.
            var park = _unitOfWork.Park.AsNoTracking().FirstOrDefault();

            var ids = message.UpdateChannel.Select(u => u.UpdateID).ToList();
            // The Z.EntityFramework.Plus includes load the VAT row, the price periods and, through
            // the path "ExtraKostenLand.Taal", each description with its language, so the loop
            // reads them without further queries. A duplicate ID in the message still matches its
            // row only once.
            var extraKosten = _unitOfWork.ExtraKosten.IncludeOptimized(k => k.BtwPercentage1).IncludeOptimized(k => k.ExtraKostenPrijs).IncludeOptimizedByPath("ExtraKostenLand.Taal").Where(a => ids.Contains(a.ID)).ToList();


            // A null, empty or whitespace login name or API key ends the call silently: nothing is
            // sent and the loaded rows are discarded.
            if (string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginName) || string.IsNullOrWhiteSpace(park.GarrofenPlatformLoginAPIKey))
            {
                return;
            }

            garrofenPlatformHelper.Init(park.GarrofenPlatformLoginName, park.GarrofenPlatformLoginAPIKey);

            // All costs travel in one request. Three matching rows give one call carrying three
            // Cost entries, and when no rows match, an empty request is still sent.
            var request = new CostsRequest();
            foreach (var k in extraKosten)
            {
                // Id goes out as the row ID in text form. The PriceType and IncludingRentType
                // casts pass the stored numbers through unchanged, because a C# enum cast does not
                // check that the value is a defined member.
                var cost = new Cost()
                {
                    Name = k.Code,
                    Id = k.ID.ToString(),
                    Percentage = k.BtwPercentage1.PercentageHuidig,
                    Unit = k.Eenheid,
                    PriceIncludingTax = k.PrijsInclusiefBtw,
                    Obligated = k.AltijdToevoegen,
                    PriceType = (Garrofen.OTA.Classes.Definitions.PriceType)k.PrijsSoort,
                    Xdays = k.Xdagen,
                    Memo = k.Memo,
                    RefundByCancellation = k.TeruggaveBijAnnuleren,
                    CancelByPercentage = k.CancelConformPercentage,
                    OnlineAvailable = k.OnlineTeBoeken,
                    LedgerCode = k.Grootboekrekening,
                    SpecificationCode = k.SpecificatieCode,
                    HasMaxPrice = k.MaxPrijs,
                    MaxPrice = k.PrijsInclusiefBtwMax,
                    MaxPriceType = (Garrofen.OTA.Classes.Definitions.PriceType)k.MaxSoort,
                    OwnerRevenue = k.OmzetVoorEigenaar,
                    HasMinPrice = k.MinPrijs,
                    MinPrice = k.PrijsInclusiefBtwMin,
                    MinPriceType = (Garrofen.OTA.Classes.Definitions.PriceType)k.MinSoort,
                    MaxAmount = k.MaxAantal,
                    IsDeleted = k.IsDeleted,
                    InRentForPercentage = k.InHuurVoorPercentage,
                    InRentForPercentageInclusiveTax = k.BerekenenOverInclusief,
                    FromuntilDate = k.VanTotDatum,
                    rowNumber = k.Regelnummer,
                    Stock = k.Voorraad,
                    CostTypeTD = k.KostenSoortTD,
                    IncludingRentType = (Garrofen.OTA.Classes.Definitions.IncludingRentType)k.IngebrepenBijHuur,
                    Group = k.Group,
                    CalculateProvision = k.ProvisieBerekenen,
                    CalculateTouroperatorCosts = k.KostenTouroperatorBerekenen,
                    ChannelId = k.ChannelId,
                    DiscountForOwners = k.KortingEigenaren,
                    AmountCorrection = k.AantalCorrectie,
                    Descriptions = new List<ItemDescription>(),
                    CostsPrice = new List<CostPrice>()
                };

                // Each description is keyed by the Omschrijving of its Taal row, not by a numeric
                // language ID.
                foreach (var description in k.ExtraKostenLand)
                {
                    cost.Descriptions.Add(new ItemDescription() { LanguageId = description.Taal.Omschrijving, Description = description.Omschrijving, DescriptionLong = description.Beschrijving });
                }

                foreach (var price in k.ExtraKostenPrijs)
                {
                    cost.CostsPrice.Add(new CostPrice() { FromDate = price.VanafDatum, Price = price.Prijs, UntilDate = price.TotDatum, TakePriceIfIntersects = price.TakePriceIfIntersects });
                }
                request.Costs.Add(cost);
            }

            await garrofenPlatformHelper.Costs(request);
        }
    }
}
