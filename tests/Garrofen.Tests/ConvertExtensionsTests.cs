using System;
using Garrofen.Data.Models;
using Garrofen.Dto;
using Garrofen.Online.Mapping;
using Xunit;

namespace Garrofen.Tests
{
    /// <summary>
    /// Tests ToDto, which maps a stored extra cost to its outgoing form: the price kind, the
    /// age-group flags, whether it is part of the rent, and the price.
    /// </summary>
    public class ConvertExtensionsTests
    {
        [Fact]
        public void AStoredCostGoesOutWithItsPriceKindAgeGroupsAndThePriceOfItsPeriod()
        {
            var kosten = new ExtraKosten
            {
                PrijsSoort = PrijsSoort.PerKindPerXDagen,
                Leeftijdgroepen = LeeftijdGroep.Baby | LeeftijdGroep.Kind,
                IngebrepenBijHuur = InbegrepenBijHuur.OptellenBijHuur,
                PrijsInclusiefBtw = 9m,
            };
            // The price row covers 1 July to 1 August, which contains the stay of 10 to 17 July.
            // So the expected Price is 12, not the cost's own 9.
            kosten.ExtraKostenPrijs.Add(new ExtraKostenPrijs { VanafDatum = new DateTime(2027, 7, 1), TotDatum = new DateTime(2027, 8, 1), Prijs = 12m });

            var e = kosten.ToDto(1, "acc", new DateTime(2027, 7, 10), new DateTime(2027, 7, 17));

            Assert.Equal(ExtraCostType.PerChildPerXNights, e.ExtraCostType);
            Assert.Equal(AgeGroup.Baby | AgeGroup.Child, e.AgeGroup);
            Assert.True(e.IsPartOfRent);
            Assert.Equal(12m, e.Price);
            // A second price kind is checked on a cost that has no price rows.
            Assert.Equal(ExtraCostType.PerAccommodationPerNight, new ExtraKosten { PrijsSoort = PrijsSoort.PerAccommodatiePerDag }.ToDto(1, "acc", DateTime.Today, DateTime.Today).ExtraCostType);
        }
    }
}
