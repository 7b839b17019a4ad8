/*
 * Tests Range, which totals the prices of the BoekTabel blocks added to it. The + operator yields
 * a new range and leaves both operands unchanged. RemoveTable removes a block by index and takes
 * its price off the total.
 */
using System;
using Garrofen.Shared;
using Xunit;

namespace Garrofen.Tests
{
    public class RangeTests
    {
        /// <summary>
        /// Builds a one-night block on the given July 2026 day.
        /// </summary>
        private static BoekTabel Block(int day, decimal price) =>
            new BoekTabel { Datum = new DateTime(2026, 7, day), Prijs = price, AantalNachten = 1 };

        [Fact]
        public void AddingRangesSumsPricesAndLeavesOperandsAlone()
        {
            var a = new Range(); a.AddTable(Block(1, 50m));
            var b = new Range(); b.AddTable(Block(2, 70m)); b.AddTable(Block(3, 30m));

            // 50 + 70 + 30 = 150 over three blocks, while a keeps its single block of 50.
            var sum = a + b;

            Assert.Equal(150m, sum.Price);
            Assert.Equal(3, sum.Count);
            Assert.Equal(50m, a.Price);
            Assert.Single(a);
            Assert.True(a < sum);
        }

        [Fact]
        public void RemoveTableTakesTheBlockPriceOff()
        {
            var r = new Range(); r.AddTable(Block(1, 50m)); r.AddTable(Block(2, 20m));
            r.RemoveTable(0);
            Assert.Equal(20m, r.Price);
            // An index past the two blocks throws, and the total stays 20.
            Assert.Throws<ArgumentOutOfRangeException>(() => r.RemoveTable(5));
            Assert.Equal(20m, r.Price);
        }
    }
}
