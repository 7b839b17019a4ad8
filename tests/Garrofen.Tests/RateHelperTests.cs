/*
 * Checks that applying a rateplan to a booking-table row returns a new row with the plan's Monday
 * stay limits, arrival-day rule and closed date applied, while the row passed in keeps its own
 * values.
 */
using System;
using System.Collections.Generic;
using Garrofen.Data.Models;
using Garrofen.Shared;
using Xunit;

namespace Garrofen.Tests
{
    public class RateHelperTests
    {
        [Fact]
        public void RateplanMakesAMondayStricterOnACopy()
        {
            var monday = new DateTime(2026, 6, 1);
            var row = new Boekingstabel { Datum = monday, MinimumAantalNachten = 2, MaxStay = 14, IsAankomstDag = true };
            var plan = new Data.Models.Rateplan
            {
                MinStayMa = 3, MaxStayMa = 7, Aankomstdagen = 32, // arrivals on Saturday only
                RateplanClosed = new List<RateplanClosed> { new RateplanClosed { Datum = monday, Closed = true } }
            };

            var result = RateHelper.AdjustBoekingsTabelRestrictionsAccoringToRateplan(plan, row);

            // NotSame alone would still pass if the input had been changed too, so the last two
            // asserts check that row kept its minimum of 2 and its arrival day.
            Assert.NotSame(row, result);
            Assert.Equal(3, result.MinimumAantalNachten);
            Assert.Equal(7, result.MaxStay);
            Assert.False(result.IsAankomstDag);
            Assert.True(result.Uitgeschakeld);
            Assert.Equal(2, row.MinimumAantalNachten);
            Assert.True(row.IsAankomstDag);
        }
    }
}
