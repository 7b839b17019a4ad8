/*
 * Tests rate building in ChannelHelperBase through a subclass that exposes the protected GetRates.
 * The subclass fixes the standard rate code "STD", the room code "ROOM" and the remaining
 * arguments. The three send methods throw because the test never calls them. The test feeds two
 * one-night rows and one rate plan, then checks both rate codes and the merged period.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Garrofen.Business.Helpers;
using Garrofen.Data.Models;
using Garrofen.ReserveringsProgramma.Webservices.ReserveringenWebReference;
using Xunit;

namespace Garrofen.Tests
{
    // 032's ChannelHelperBase: the rates a channel manager receives from the booking table.
    public class ChannelHelperBaseTests
    {
        private class Helper : ChannelHelperBase
        {
            /// <summary>
            /// All three constructor arguments are null; GetRates is the only member the test
            /// reaches.
            /// </summary>
            public Helper() : base(null, null, null) { }
            public override void SendAllotment(Accommodatie a, List<Beschikbaarheid> b, DateTime f, DateTime u, bool n) => throw new NotSupportedException();
            public override Task SendPricesAsync(List<Boekingstabel> b, Accommodatie a, List<Rateplan> r, bool f = false) => throw new NotSupportedException();
            public override Task<string> SendPromotion(Actie a, List<AccommodatieChannelSetting> c, List<Rateplan> r) => throw new NotSupportedException();
            public List<Shared.RateBase> Rates(List<Boekingstabel> t, List<Rateplan> r, Accommodatie a) => GetRates(t, "STD", "ROOM", r, true, "0", a);
        }

        [Fact]
        public void ARatePlanAddsItsSurchargeAndEqualDaysBecomeOnePeriod()
        {
            var day = DateTime.UtcNow.Date.AddDays(1);
            // Each row is one night priced at 80, with 15 per extra person.
            Boekingstabel Row(int i) => new Boekingstabel { Datum = day.AddDays(i), EindDatum = day.AddDays(i + 1), PrijsWaarde = 80, ExtraPerson = 15 };
            var plan = new Rateplan { ChannelManagerCode = "RP", Toeslag = 10, ToeslagExtraPerson = 5 };

            // The rows are handed in reverse order, the second night first, for a unit that sleeps
            // four.
            var rates = new Helper().Rates(new List<Boekingstabel> { Row(1), Row(0) }, new List<Rateplan> { plan }, new Accommodatie { Slaapplaatsen = 4 });

            // The plan's rates (nightly 80 + 10; triple 80 + 15 with surcharge 10 + 5), then the
            // standard rate code without surcharge; each a single period ending on the last night.
            Assert.Equal(2, rates.Count);
            // Amounts come out as strings in cents. Start is the first night and End is the
            // second, so the two reversed rows merged into one period.
            Assert.Equal(("RP", "9000", "11000", day.ToString("yyyy-MM-dd"), day.AddDays(1).ToString("yyyy-MM-dd")),
                (rates[0].RatePlanCode, rates[0].AmmountAfterTaxMultipliedBy100, rates[0].TripleUse, rates[0].Start, rates[0].End));
            // The second rate carries the standard code that Rates passes to GetRates.
            Assert.Equal(("STD", "8000", "9500"), (rates[1].RatePlanCode, rates[1].AmmountAfterTaxMultipliedBy100, rates[1].TripleUse));
        }
    }
}
