using System;
using System.Collections.Generic;
using Garrofen.Shared;
using Xunit;

namespace Garrofen.Tests
{
    public class PriceCalculatorTests
    {
        // A discount as 030 hands it over (Soort Altijd: ActionType.Action, a fixed amount) is taken off the stay
        // price once and listed among the used discounts; PriceCalculator knows it as Korting.
        [Fact]
        public void AFixedAmountDiscountComesOffTheCheapestStayPrice()
        {
            var arrival = new DateTime(2026, 7, 4);
            var week = new BoekTabel { Datum = arrival, EindDatum = arrival.AddDays(7), Prijs = 700m, AantalNachten = 7, IsAankomstDag = true, PrijsId = 1 };
            var dearer = new BoekTabel { Datum = arrival, EindDatum = arrival.AddDays(7), Prijs = 900m, AantalNachten = 7, IsAankomstDag = true, PrijsId = 2 };
            var discount = new PriceAction { ID = 5, ActionType = ActionType.Action, BedragenKorting = true, KortingBedrag = 50m,
                Vanaf = arrival.AddDays(-30), TotEnMet = arrival.AddDays(30), ArrivalDays = (AankomstDagen)127 };

            var result = PriceCalculator.BepaalAccommodatiePrijs(new List<BoekTabel> { dearer, week }, arrival, arrival.AddDays(7), 2, 0, 0, 0, 0,
                null, new List<PriceAction> { discount }, null, null, false, 0m);

            Assert.Equal(650m, result.Price);
            Assert.Contains(discount, result.UsedDiscounts);
        }

        // Offers as 030's BepaalAccommodatiePrijs hands them over: an Altijd offer's own 10% comes off every
        // night (ActionType.Action); a Staffel offer (ActionType.Discount) takes its 15% tier only from the 7th night on.
        [Fact]
        public void AnOffersPercentageComesOffAndItsTierOnlyFromItsNightCount()
        {
            var arrival = new DateTime(2039, 3, 25);
            Func<int, List<BoekTabel>> nights = n => { var l = new List<BoekTabel>(); for (int i = 0; i < n; i++) l.Add(new BoekTabel { Datum = arrival.AddDays(i), EindDatum = arrival.AddDays(i + 1), Prijs = 80m, AantalNachten = 1, IsAankomstDag = true, PrijsId = 1 }); return l; };
            Func<ActionType, decimal, List<QuantityDiscount>, PriceAction> offer = (type, pct, tiers) => new PriceAction { ID = 7, ActionType = type, Percentage = pct, QuantityDiscounts = tiers,
                Vanaf = arrival.AddDays(-30), TotEnMet = arrival.AddDays(30), ArrivalDays = (AankomstDagen)127 };
            Func<int, PriceAction, decimal> price = (n, a) => PriceCalculator.BepaalAccommodatiePrijs(nights(n), arrival, arrival.AddDays(n), 2, 0, 0, 0, 0,
                new List<PriceAction> { a }, null, null, null, false, 0m).Price;
            var tier = new List<QuantityDiscount> { new QuantityDiscount { Amount = 7, Discount = 15m, DiscountAmountType = DiscountAmountType.Day, DiscountType = DiscountType.Percent } };

            Assert.Equal(216m, price(3, offer(ActionType.Action, 10m, new List<QuantityDiscount>())));
            Assert.Equal(476m, price(7, offer(ActionType.Discount, 0m, tier)));
            Assert.Equal(240m, price(3, offer(ActionType.Discount, 0m, tier)));
        }
    }
}
