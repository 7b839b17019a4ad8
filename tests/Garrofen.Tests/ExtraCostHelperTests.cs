using Garrofen.Data.Models;
using Garrofen.Shared;
using Xunit;

namespace Garrofen.Tests
{
    public class ExtraCostHelperTests
    {
        // An extra cost as stored (PrijsSoort.PerKindPerDag, age group Kind) is counted per child per night,
        // as 030's booking plan and 032's Melrevan handler charge it.
        [Fact]
        public void StoredPerChildPerNightCountsOnlyChildrenTimesNights()
        {
            var amount = ExtraCostHelper.DetermineAmount(null, 3, null, 2, 1, 2, 0, 0, 0,
                PrijsSoort.PerKindPerDag, LeeftijdGroep.Kind, null, null, null);

            Assert.Equal(6, amount);
        }
    }
}
