using System;
using System.Collections.Generic;
using Garrofen.Shared;
using Xunit;

namespace Garrofen.Tests
{
    public class PriceCalculatorTests
    {
        // A discount as 030 hands it over (ActionType.Discount, a fixed amount) is taken off the stay price once
        // and listed among the used discounts; PriceCalculator knows it as Korting.
        [Fact]
        public void AFixedAmountDiscountComesOffTheCheapestStayPrice()
        {
            var arrival = new DateTime(2026, 7, 4);
            var week = new BoekTabel { Datum = arrival, EindDatum = arrival.AddDays(7), Prijs = 700m, AantalNachten = 7, IsAankomstDag = true, PrijsId = 1 };
            var dearer = new BoekTabel { Datum = arrival, EindDatum = arrival.AddDays(7), Prijs = 900m, AantalNachten = 7, IsAankomstDag = true, PrijsId = 2 };
            var discount = new PriceAction { ID = 5, ActionType = ActionType.Discount, BedragenKorting = true, KortingBedrag = 50m,
                Vanaf = arrival.AddDays(-30), TotEnMet = arrival.AddDays(30), ArrivalDays = (AankomstDagen)127 };

            var result = PriceCalculator.BepaalAccommodatiePrijs(new List<BoekTabel> { dearer, week }, arrival, arrival.AddDays(7), 2, 0, 0, 0, 0,
                null, new List<PriceAction> { discount }, null, null, false, 0m);

            Assert.Equal(650m, result.Price);
            Assert.Contains(discount, result.UsedDiscounts);
        }
    }
}
