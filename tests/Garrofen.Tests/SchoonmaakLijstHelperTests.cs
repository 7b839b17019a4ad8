/*
 * Builds one reservation with two accommodation lines and a cost line, runs it through the
 * cleaning-list helper for a one-day period, and checks which unit is listed and with which guest
 * and departure.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Helpers;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Data.Models;
using Xunit;

namespace Garrofen.Tests
{
    // 032's SchoonmaakLijstHelper: which accommodation lines land on the cleaning list of a period.
    public class SchoonmaakLijstHelperTests
    {
        [Fact]
        public void ALineIsListedOnItsOwnDepartureDateWithinThePeriod()
        {
            var day = new DateTime(2026, 7, 10);
            // Local builder whose KostenTotEnMet is the line's own end, null when it has none.
            ReserveringregelPlaceholder Line(string naam, DateTime? tot, RegelSoort soort = RegelSoort.Accommodatie) =>
                new ReserveringregelPlaceholder { RegelSoort = soort, KostenTotEnMet = tot, Accommodatie = new AccommodatiePlaceholder { Naam = naam } };
            var reservering = new ReserveringPlaceholder
            {
                Aankomstdatum = day.AddDays(-7), Vertrekdatum = day.AddDays(3), Klant = new KlantPlaceholder { Contactpersoon = "Jansen" },
                ReserveringRegels = { Line("Chalet 1", day.AddHours(10)), Line("Chalet 2", null), Line("Boot", day, RegelSoort.Kosten) }
            };

            var lijst = new SchoonmaakLijstHelper().CreateSchoonmaaklijst(new List<ReserveringPlaceholder> { reservering }, true, day, day.AddDays(1));

            // Chalet 2 leaves with the reservation, after the period; the cost line is no accommodation line.
            Assert.Equal(new[] { "Chalet 1" }, lijst.Select(i => i.Accommodatie));
            // The listed guest is the reservation's contact person, and the departure keeps the
            // line's 10:00 rather than the reservation's date.
            Assert.Equal(("Jansen", day.AddHours(10)), (lijst[0].Klant, lijst[0].Vertrekdatum));
        }
    }
}
