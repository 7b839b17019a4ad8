/*
 * Writes bookings through UnitOfWork and reads them back in separate units of work. The tests
 * check stored values, the row version that refuses a stale save, the outstanding view and invoice
 * numbering. SaveBooking gives each test its own guest, made distinct by a GUID in the name, and a
 * booking for that guest.
 */
using System;
using System.Data.Entity;
using System.Data.Entity.Infrastructure;
using System.Linq;
using Garrofen.Data;
using Garrofen.Data.Models;
using SqlServerStandIn;
using Xunit;

namespace Garrofen.Tests
{
    // Against the garrofen_test database that test.sh starts and seeds (README "SQL Server stand-in").
    public class UnitOfWorkMariaDbTests
    {
        private static readonly string ConnectionString = MariaDbSetup.ConnectionString("garrofen_test");

        private static Reservering SaveBooking(string name)
        {
            using (var uow = new UnitOfWork(ConnectionString))
            {
                var klant = new Klant { Contactpersoon = name, Woonplaats = "Garrofen", Land = 136, Taal = 1 };
                // The booking refers to the guest object, so one Commit saves both and fills in
                // their IDs.
                var reservering = new Reservering { Klant = klant, Aankomstdatum = new DateTime(2027, 7, 3), Vertrekdatum = new DateTime(2027, 7, 10), Volwassen = 2, TotaalInclusiefBtw = 450m };
                uow.Klant.Add(klant);
                uow.Reservering.Add(reservering);
                uow.Commit();
                return reservering;
            }
        }

        [Fact]
        public void SavesAKlantAndAReserveringAndReadsThemBack()
        {
            var saved = SaveBooking("Jansen " + Guid.NewGuid());

            using (var uow = new UnitOfWork(ConnectionString))
            {
                // A new unit of work without tracking, so the values come from the database and
                // not from the context that saved them.
                var read = uow.Reservering.IncludeAsNoTracking("Klant").Single(r => r.ID == saved.ID);
                Assert.Equal(saved.Klant.Contactpersoon, read.Klant.Contactpersoon);
                Assert.Equal(new DateTime(2027, 7, 10), read.Vertrekdatum);
                Assert.Equal(450m, read.TotaalInclusiefBtw);
                // SaveBooking set neither of these: the change time and an eight-byte row version
                // are filled in on saving.
                Assert.NotNull(read.DatumtijdLaatstGewijzigd);
                Assert.Equal(8, read.TimeStamp.Length);
            }
        }

        [Fact]
        public void ASaveOverAChangeMadeSinceLoadingIsRefused()
        {
            var saved = SaveBooking("Pietersen " + Guid.NewGuid());
            using (var first = new UnitOfWork(ConnectionString))
            using (var second = new UnitOfWork(ConnectionString))
            {
                var mine = first.Reservering.FindAll().Single(r => r.ID == saved.ID);
                var theirs = second.Reservering.FindAll().Single(r => r.ID == saved.ID);
                // The second context saves first, which changes the row version both contexts
                // loaded.
                theirs.Volwassen = 3;
                second.Commit();

                mine.Volwassen = 4;
                // The first context still holds the old version, so its save is refused.
                Assert.Throws<DbUpdateConcurrencyException>(() => first.Commit());
            }
        }

        [Fact]
        public void AnUnpaidReserveringIsListedAsOutstandingByArrivalDay()
        {
            var saved = SaveBooking("Klaassen " + Guid.NewGuid());
            var day = new DateTime(2027, 7, 3);

            using (var uow = new UnitOfWork(ConnectionString))
            {
                // TruncateTime drops the time of day, so both bounds select arrivals on 3 July
                // 2027 at any hour.
                var open = uow.OpenstaandeReserveringen.FindAll()
                    .Where(r => DbFunctions.TruncateTime(r.Aankomstdatum) >= day && DbFunctions.TruncateTime(r.Aankomstdatum) <= day)
                    .Select(r => r.ID).ToList();
                Assert.Contains(saved.ID, open);
            }
        }

        [Fact]
        public void ANewInvoiceRecordGivesTheReserveringTheNextInvoiceNumber()
        {
            var saved = SaveBooking("Dirksen " + Guid.NewGuid());
            using (var uow = new UnitOfWork(ConnectionString))
            {
                // The number is read before the change. For example, with 1200 the booking should
                // get 1200 and the setting should move on to 1201.
                var next = uow.Instelling.FindAll().Select(i => i.VolgendFactuurnummer).First();
                var reservering = uow.Reservering.FindAll().Single(r => r.ID == saved.ID);
                reservering.FactuurNummerRecord = new Garrofen.Models.FactuurNummer();
                uow.Commit();

                // AsNoTracking reads the saved row rather than the tracked entity.
                var read = uow.Reservering.AsNoTracking().Single(r => r.ID == saved.ID);
                Assert.Equal(next, read.Factuurnummer);
                Assert.Equal(next + 1, uow.Instelling.AsNoTracking().Select(i => i.VolgendFactuurnummer).First());
            }
        }
    }
}
