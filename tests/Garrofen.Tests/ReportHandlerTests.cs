/*
 * Sends each report request through the Dispatcher from BusinessHandlerTests against rows the test
 * first commits to the test database, then checks which bookings or guests come back. Every test
 * draws a random number and gives its guest codes, unit names and reservation numbers that number
 * and the next one or two. Filtering the result to that range leaves out rows from other tests and
 * earlier runs. Unit and Booking build a unit, guest and rented stays, and Booking leaves
 * committing to its caller so the caller can set further fields first.
 */
using System;
using System.Linq;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data;
using Garrofen.Data.Models;
using Xunit;

namespace Garrofen.Tests
{
    // The report handlers as the reports reach them (through the Dispatcher), data from garrofen_test.
    public class ReportHandlerTests
    {
        /// <summary>
        /// Uses the same connection as the business handler tests, so both classes read and write
        /// one database.
        /// </summary>
        static readonly string ConnectionString = new BusinessHandlerTests.Connection().ConnectionString;

        // A unit in a group of its own, a guest, and bookings on it (stay line over the stay, as the reservation screen sets it).
        static (ReserveringGroep groep, Accommodatie unit, Klant klant) Unit(UnitOfWork uow, string name)
        {
            // The group and guest are committed before the unit is made because the unit needs the
            // group's database ID. The guest code is the name's last word, for example 1234567
            // from "Vertrek 1234567".
            var groep = new ReserveringGroep { Naam = name };
            var klant = new Klant { Contactpersoon = name, Code = name.Split(' ').Last(), Land = 136, Taal = 1 };
            uow.ReserveringGroep.Add(groep);
            uow.Klant.Add(klant);
            uow.Commit();
            var unit = new Accommodatie { Naam = name, ReserveringGroepID = groep.ID };
            uow.Accommodatie.Add(unit);
            uow.Commit();
            return (groep, unit, klant);
        }

        static Reservering Booking(UnitOfWork uow, Klant klant, Accommodatie unit, int nummer, DateTime aankomst, DateTime vertrek, int status, decimal totaal, decimal? betaald)
        {
            var r = new Reservering { Klant = klant, Reserveringnummer = nummer, Aankomstdatum = aankomst, Vertrekdatum = vertrek, Status = status, TotaalInclusiefBtw = totaal, Betaald = betaald, Volwassen = 2 };
            // One accommodation line covers the whole stay at the full price, both with and
            // without VAT, and uses the first VAT rate found as its percentage.
            r.ReserveringRegel.Add(new ReserveringRegel { Omschrijving = "Huur", RegelSoort = RegelSoort.Accommodatie, Accommodatie = unit.ID, KostenVanaf = aankomst, KostenTotEnMet = vertrek, Aantal = 1, PrijsInclusief = totaal, PrijsExclusief = totaal, Percentage = uow.BtwPercentage.FindAll().First().ID });
            uow.Reservering.Add(r);
            return r;
        }

        [Fact]
        public void TheAddressListHoldsTheGuestsNumberedInTheRangeAndPassesOverANumberWithLetters()
        {
            // Next's upper bound is exclusive, so numbers run from 1000000 to 8999999 and nr + 2
            // still has seven digits.
            var nr = new Random().Next(1000000, 9000000);
            using (var uow = new UnitOfWork(ConnectionString))
            {
                // The code with a letter sits between the numeric codes, and nr + 2 lies just past
                // the requested range.
                foreach (var code in new[] { nr.ToString(), (nr + 1).ToString(), "A" + nr, (nr + 2).ToString() })
                    uow.Klant.Add(new Klant { Contactpersoon = "Adres " + code, Code = code, KlantType = (int)KlantType.Klant, Land = 136, Taal = 1 });
                uow.Commit();
            }

            var list = BusinessHandlerTests.Dispatcher().DispatchWithResult(new GetAdressenlijstKlantenRequest
            {
                Klanttype = KlantType.Klant, VanafKlantnummer = nr, TotKlantnummer = nr + 1
            });

            // The names are sorted because only membership is asserted: the letter code and nr + 2
            // must both be left out.
            Assert.Equal(new[] { "Adres " + nr, "Adres " + (nr + 1) }, list.Select(k => k.Contactpersoon).OrderBy(n => n));
        }

        [Fact]
        public void TheDeparturesListHoldsTheGuestsLeavingOnItsLastDay()
        {
            var nr = new Random().Next(1000000, 9000000);
            using (var uow = new UnitOfWork(ConnectionString))
            {
                var (_, unit, klant) = Unit(uow, "Vertrek " + nr);
                // The first stay ends on 10 April at 10:00 and the second a day later.
                Booking(uow, klant, unit, nr, new DateTime(2029, 4, 3, 15, 0, 0), new DateTime(2029, 4, 10, 10, 0, 0), 1, 500m, 0m);
                Booking(uow, klant, unit, nr + 1, new DateTime(2029, 4, 4, 15, 0, 0), new DateTime(2029, 4, 11, 10, 0, 0), 1, 500m, 0m);
                uow.Commit();
            }

            // From and Until are both midnight of 10 April, so the 10:00 departure must still
            // count as on that day. The result is cut to this test's two numbers.
            var leaving = BusinessHandlerTests.Dispatcher().DispatchWithResult(new GetVertrekkendeKlantenRequest
            {
                From = new DateTime(2029, 4, 10), Until = new DateTime(2029, 4, 10)
            }).Select(p => p.Reserveringnummer).Where(n => n >= nr && n <= nr + 1);

            Assert.Equal(new long?[] { nr }, leaving);
        }

        [Fact]
        public void TheOpenListWithDepositHoldsTheSelectedBookingsOnWhichOnlyADepositIsPaid()
        {
            var nr = new Random().Next(1000000, 9000000);
            using (var uow = new UnitOfWork(ConnectionString))
            {
                var (_, unit, klant) = Unit(uow, "Aanbetaling " + nr);
                // Three cases: 270 of 900 paid, nothing paid, and 700 of 700 paid. Only the first
                // is a deposit alone.
                Booking(uow, klant, unit, nr, new DateTime(2029, 5, 3), new DateTime(2029, 5, 10), 1, 900m, 270m);
                Booking(uow, klant, unit, nr + 1, new DateTime(2029, 5, 11), new DateTime(2029, 5, 18), 1, 400m, 0m);
                Booking(uow, klant, unit, nr + 2, new DateTime(2029, 5, 19), new DateTime(2029, 5, 26), 2, 700m, 700m);
                uow.Commit();
            }

            var list = BusinessHandlerTests.Dispatcher().DispatchWithResult(new GetReserveringenMetAlleenAanbetalingRequest
            {
                FromdId = nr, UntilId = nr + 2, From = new DateTime(2029, 5, 1), Until = new DateTime(2029, 5, 31)
            });

            Assert.Equal(new long?[] { nr }, list.Select(p => p.Reserveringnummer));
        }

        [Fact]
        public void TheOpenListHoldsACancelledInvoiceAndItsCreditOnceEach()
        {
            var nr = new Random().Next(1000000, 9000000);
            using (var uow = new UnitOfWork(ConnectionString))
            {
                var (_, unit, klant) = Unit(uow, "Credit " + nr);
                // The invoice is committed before the credit is built so that factuur.ID is set
                // and can be stored as the credit's BronReserveringID.
                var factuur = Booking(uow, klant, unit, nr, new DateTime(2029, 10, 3), new DateTime(2029, 10, 10), (int)ReserveringStatus.GeannuleerdeFactuur, 380m, 0m);
                uow.Commit();
                Booking(uow, klant, unit, nr + 1, new DateTime(2029, 10, 3), new DateTime(2029, 10, 10), (int)ReserveringStatus.Annulering, -380m, 0m).BronReserveringID = factuur.ID;
                uow.Commit();
            }

            // both are selected, the credit also as the child of the selected invoice
            var list = BusinessHandlerTests.Dispatcher().DispatchWithResult(new GetReserveringenOpenstaandRequest
            {
                FromdId = nr, UntilId = nr + 1, From = new DateTime(2029, 10, 1), Until = new DateTime(2029, 10, 31)
            });

            // The list is ordered and compared as a whole, so a credit listed a second time as the
            // invoice's child would fail the assert.
            Assert.Equal(new long?[] { nr, nr + 1 }, list.Select(p => p.Reserveringnummer).OrderBy(n => n));
        }

        [Fact]
        public void TheOccupancyRateCountsTheNightsRentedInTheGroupOfTheBookedUnit()
        {
            var nr = new Random().Next(1000000, 9000000);
            string name = "Bezetting " + nr;
            using (var uow = new UnitOfWork(ConnectionString))
            {
                var (_, unit, klant) = Unit(uow, name);
                // The stay arrives on 3 February at 15:00 and leaves on 10 February at 10:00. That
                // is seven nights, although the times make it less than seven full days.
                Booking(uow, klant, unit, nr, new DateTime(2041, 2, 3, 15, 0, 0), new DateTime(2041, 2, 10, 10, 0, 0), 2, 700m, 0m);
                uow.Commit();
            }

            var graad = BusinessHandlerTests.Dispatcher().DispatchWithResult(new GetBezettingsgraadRequest
            {
                From = new DateTime(2041, 2, 1), Until = new DateTime(2041, 2, 28), Uitgezonderdeklanten = new System.Collections.Generic.List<int>(), FromText = ""
            });

            // The group can be found by the test's name because Unit gives the group the same name
            // as the unit.
            var groep = graad.Groepen.Single(g => g.Omschrijving == name);
            Assert.Equal(7, groep.AantalDagenVerhuurd);
            Assert.Equal(700m, groep.WerkelijkeHuur);
        }

        [Fact]
        public void TheChangeoverListOfAllUnitsShowsAUnitSavedWithoutLinkedUnits()
        {
            var nr = new Random().Next(1000000, 9000000);
            string name = "Wissel " + nr;
            using (var uow = new UnitOfWork(ConnectionString))
            {
                // Unit commits the unit itself, and no booking is added, so the list has to show a
                // unit with no stay on it.
                Unit(uow, name);
            }

            var lijst = BusinessHandlerTests.Dispatcher().DispatchWithResult(new GetWisselLijstRequest
            {
                From = new DateTime(2029, 8, 1), Until = new DateTime(2029, 8, 1), AlleAccommodaties = true
            });

            Assert.Contains(lijst, w => w.Accommodatie == name);
        }
        [Fact]
        public void TheOverdueDepositsListHoldsABookingWithoutPaymentsWhoseDepositDatePassed()
        {
            var nr = new Random().Next(1000000, 9000000);
            using (var uow = new UnitOfWork(ConnectionString))
            {
                var (_, unit, klant) = Unit(uow, "Vervallen " + nr);
                // as the reservation screen saves a booking without payments: Betaald stays empty
                var r = Booking(uow, klant, unit, nr, new DateTime(2029, 9, 3), new DateTime(2029, 9, 10), 1, 800m, null);
                // The deposit date lies ten days before the day of the run, so it has passed on
                // every run.
                r.Aanbetalingbedrag = 250m; r.Aanbetalingsdatum = DateTime.Today.AddDays(-10);
                // The second booking has the same deposit and date, but its Betaald equals the
                // deposit, so it must be left out.
                var paid = Booking(uow, klant, unit, nr + 1, new DateTime(2029, 9, 11), new DateTime(2029, 9, 18), 1, 800m, 250m);
                paid.Aanbetalingbedrag = 250m; paid.Aanbetalingsdatum = DateTime.Today.AddDays(-10);
                uow.Commit();
            }

            var list = BusinessHandlerTests.Dispatcher().DispatchWithResult(new GetReserveringenVerstrekenBetalingsTermijnRequest
            {
                FromdId = nr, UntilId = nr + 1, From = new DateTime(2029, 9, 1), Until = new DateTime(2029, 9, 30)
            });

            Assert.Equal(new long?[] { nr }, list.Select(p => p.Reserveringnummer));
        }

        [Fact]
        public void TheIssueListCountsTheCostsOfTheGroupOnAConfirmedStayArrivingInItsPeriod()
        {
            var nr = new Random().Next(1000000, 9000000);
            var groep = "Uitgifte " + nr;
            using (var uow = new UnitOfWork(ConnectionString))
            {
                var (_, unit, klant) = Unit(uow, groep);
                // Code and Group both carry the test's name, which the request later passes as
                // ExtraKosten. The cost is committed so that its ID exists for the lines.
                var kosten = new ExtraKosten { Code = groep, Group = groep, Eenheid = "st", PrijsInclusiefBtw = 10m, BtwPercentage = 3 };
                uow.ExtraKosten.Add(kosten);
                uow.Commit();
                // The same stay is booked twice, once confirmed and once cancelled, each with two
                // of the cost.
                foreach (var (nummer, status) in new[] { (nr, (int)ReserveringStatus.Bevestiging), (nr + 1, (int)ReserveringStatus.Annulering) })
                {
                    var r = Booking(uow, klant, unit, nummer, new DateTime(2029, 10, 3), new DateTime(2029, 10, 10), status, 700m, 0m);
                    r.ReserveringRegel.Add(new ReserveringRegel { Omschrijving = groep, RegelSoort = RegelSoort.Kosten, Extrakosten = kosten.ID, Aantal = 2, Percentage = uow.BtwPercentage.FindAll().First().ID });
                }
                uow.Commit();
            }

            var list = BusinessHandlerTests.Dispatcher().DispatchWithResult(new GetAankomstKostenRequest
            {
                From = new DateTime(2029, 10, 1), Until = new DateTime(2029, 10, 31), ExtraKosten = groep
            }).Where(p => p.Reserveringnummer >= nr && p.Reserveringnummer <= nr + 1).ToList();

            Assert.Equal(new long?[] { nr }, list.Select(p => p.Reserveringnummer));
            // Only the cost line comes back on the booking, not its rent line, and its quantity of
            // 2 is kept.
            Assert.Equal(2m, list.Single().ReserveringRegels.Single().Aantal);
        }
    }
}
