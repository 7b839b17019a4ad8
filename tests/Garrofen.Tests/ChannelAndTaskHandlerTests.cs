/*
 * Integration tests that write rows to the test database through UnitOfWork, send one request
 * through the Dispatcher that BusinessHandlerTests builds, and then check what was generated or
 * stored. The task test stores three bookings and one task definition, generates tasks for that
 * definition, and expects a task for one booking only. The channel test first stores a customer
 * and a unit under a fresh code. It then sets the static DatabaseController.ConnectionString and
 * Garrofen.Shared.Container.RootContainer, and wires mocks and a real ReserveringBeheerController
 * into the dispatcher. Last, it imports one Cubilis reservation and reads back the reservation,
 * its line and its log entry.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business;
using Garrofen.Business.Handlers;
using Garrofen.Business.Handlers.Taken;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Requests;
using Garrofen.Data;
using Garrofen.Business.Interfaces.Accommodations.Services;
using Garrofen.Business.Interfaces.Helpers;
using Garrofen.Business.Helpers;
using Garrofen.Business.Services;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Gateways.Interfaces.ChannelManagers;
using Garrofen.Messaging.Interfaces;
using Garrofen.ReserveringsProgramma.Controllers;
using Moq;
using ServiceStack.Caching;
using SqlServerStandIn;
using Unity;
using Xunit;
using ChannelType = Garrofen.Gateways.Interfaces.ChannelManagers.ChannelType;

namespace Garrofen.Tests
{
    // Channel imports and task generation through the Dispatcher, on the garrofen_test database.
    public class ChannelAndTaskHandlerTests
    {
        // Mocked controllers answer with empty lists where lists are asked for.
        private class EmptyLists : LookupOrFallbackDefaultValueProvider
        {
            public EmptyLists()
            {
                // Each open list type gets a factory that builds a List of the requested element
                // type, so an unset member returning IEnumerable<Klant> gives an empty
                // List<Klant>.
                foreach (var list in new[] { typeof(List<>), typeof(IList<>), typeof(IEnumerable<>) })
                    Register(list, (t, m) => Activator.CreateInstance(typeof(List<>).MakeGenericType(t.GetGenericArguments())));
            }
        }

        /// <summary>
        /// Every mock in this class uses EmptyLists, so list-returning members that are not set up
        /// yield empty lists.
        /// </summary>
        private static Mock<T> M<T>() where T : class => new Mock<T> { DefaultValueProvider = new EmptyLists() };

        [Fact]
        public void AnArrivalTaskIsMadeOnlyForConfirmedBookingsWithinItsTerm()
        {
            // The IDs are carried out of the using block because the unit of work is disposed
            // before the dispatcher runs.
            int due, later, option, definitie;
            using (var uow = new UnitOfWork(new BusinessHandlerTests.Connection().ConnectionString))
            {
                // The first online settings row is created if none exists, and it gets a time zone
                // before the commit.
                var instellingen = uow.InstellingenOnline.FindAll().FirstOrDefault();
                if (instellingen == null) uow.InstellingenOnline.Add(instellingen = new InstellingenOnline());
                instellingen.TijdZone = "Europe/Amsterdam";
                var klant = new Klant { Contactpersoon = "Gast", Land = 136, Taal = 1 };
                uow.Klant.Add(klant);
                // Books a stay starting the given number of days from today and lasting seven
                // nights, with one line that uses the first stored VAT percentage.
                Reservering Book(int days, ReserveringStatus status)
                {
                    var r = new Reservering { Klant = klant, Aankomstdatum = DateTime.Now.Date.AddDays(days), Vertrekdatum = DateTime.Now.Date.AddDays(days + 7), Status = (int)status };
                    uow.Reservering.Add(r);
                    uow.ReserveringRegel.Add(new ReserveringRegel { Reservering1 = r, Percentage = uow.BtwPercentage.FindAll().First().ID });
                    return r;
                }
                // Tomorrow and confirmed; in ten days and confirmed; tomorrow but with status
                // Reservering. With a term of two days before arrival, only the first lies within
                // the term and also has the confirmed status.
                var d = Book(1, ReserveringStatus.Bevestiging);
                var l = Book(10, ReserveringStatus.Bevestiging);
                var o = Book(1, ReserveringStatus.Reservering);
                // The definition counts two days before the arrival date, has been active since
                // yesterday in UTC, and is started.
                var def = new TaakDefinitie
                {
                    Naam = "Welkomstmail", TaakSoort = TaakSoort.EmailContract, ActiefAantal = 2, ActiefTermijn = TaakTermijn.Dagen,
                    ActiefVeld = TaakVeld.Aankomstdatum, ActiefVoorNa = TaakVoorNa.Voor, ActiefVanaf = DateTime.UtcNow.AddDays(-1), Gestart = true
                };
                uow.TaakDefinitie.Add(def);
                // The IDs are read only after Commit, once the rows have been stored.
                uow.Commit();
                (due, later, option, definitie) = (d.ID, l.ID, o.ID, def.ID);
            }
            var dispatcher = BusinessHandlerTests.Dispatcher();

            var taken = dispatcher.DispatchWithResultAsync(new GenerateTasksRequest(definitie)).Result;

            // Tasks are filtered to these three bookings because the shared database may hold
            // other reservations. The assertion then requires exactly one matching task, for the
            // due booking.
            var ids = new[] { due, later, option };
            Assert.Equal(new int?[] { due }, taken.Where(t => ids.Contains(t.ReservationId.GetValueOrDefault())).Select(t => t.ReservationId));
        }

        [Fact]
        public void ANewChannelBookingIsStoredForItsRoomsDatesAndChannel()
        {
            // "CB" plus eight hex digits of a new GUID gives each run its own unit name,
            // CubilisId, room code and external id.
            var code = "CB" + Guid.NewGuid().ToString("N").Substring(0, 8);
            var arrival = DateTime.Today.AddYears(3);
            Klant klant;
            int acc, nummer;
            using (var uow = new UnitOfWork(new BusinessHandlerTests.Connection().ConnectionString))
            {
                klant = new Klant { Contactpersoon = "Gast", Land = 136, Taal = 1 };
                var accommodatie = new Accommodatie { Naam = "Kamer " + code, ReserveringGroepID = 1, CubilisId = code, OnlineBeschikbaar = true, LinkedAccommodations = "" };
                uow.Klant.Add(klant);
                uow.Accommodatie.Add(accommodatie);
                uow.Commit();
                acc = accommodatie.ID;
                // The number starts at the stored next reservation number and rises past every
                // number already in use. For example, if the next number is 500 and 500 and 501
                // exist, it becomes 502. It is then handed to the mocked settings.
                nummer = uow.Instelling.FindAll().First().VolgendReserveringnummer;
                while (uow.Reservering.FindWhere(r => r.Reserveringnummer == nummer).Any())
                    nummer++;
            }
            // 030's reservation controller as 012 registers it, on garrofen_test; the business
            // controllers it and the handler ask for settings, customers and units stand in as mocks.
            DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test");
            // The root container holds the connection, a channel-update mock and an in-memory
            // cache, and it is installed as the shared root container before any dispatching.
            var root = new UnityContainer();
            root.RegisterInstance<IHaveConnectionString>(new BusinessHandlerTests.Connection());
            root.RegisterInstance(M<IUpdateChannelsHelper>().Object);
            root.RegisterInstance<ICacheClient>(new MemoryCacheClient());
            Garrofen.Shared.Container.RootContainer = root;
            var settings = M<ISettingsController>();
            var instelling = new Instelling { PrijzenInclusiefBtw = true, BtwPercentageAccommodaties = 1, VolgendReserveringnummer = nummer, BtwPlichtig = true, Naam = "Park" };
            var online = new InstellingenOnline { TijdZone = "Europe/Amsterdam" };
            // The synchronous and asynchronous settings calls return the same objects.
            settings.Setup(s => s.GetSettings()).Returns(instelling);
            settings.Setup(s => s.GetSettingsAsync()).ReturnsAsync(instelling);
            settings.Setup(s => s.GetSettingsOnline()).Returns(online);
            settings.Setup(s => s.GetSettingsOnlineAsync()).ReturnsAsync(online);
            var customers = M<ICustomerController>();
            // Any customer type creates the customer stored above; an update returns its argument
            // unchanged.
            customers.Setup(c => c.CreateCustomer(It.IsAny<KlantType>())).Returns(klant);
            customers.Setup(c => c.UpdateCustomer(It.IsAny<Klant>())).Returns((Klant k) => k);
            customers.Setup(c => c.FetchByID(klant.ID)).Returns(klant);
            var costs = M<ICostsController>();
            costs.Setup(c => c.FetchAll()).Returns(new List<ExtraKosten>());
            var units = M<IAccommodationController>();
            // Unit lookups read the real units from the database in a fresh unit of work on each
            // call.
            units.Setup(a => a.GetByIds(It.IsAny<int[]>(), It.IsAny<bool?>(), It.IsAny<bool>())).Returns((int[] ids, bool? o, bool p) =>
            {
                using (var uow = new UnitOfWork(new BusinessHandlerTests.Connection().ConnectionString))
                    return uow.Accommodatie.FindWhere(a => ids.Contains(a.ID)).ToList();
            });
            var free = M<IProvideFreeAccommodation>();
            // Every unit asked about is reported free, because the id list is returned as it was
            // given.
            free.Setup(f => f.GetFreeAccommodations(It.IsAny<List<int>>(), It.IsAny<DateTime>(), It.IsAny<DateTime>())).ReturnsAsync((List<int> ids, DateTime a, DateTime d) => ids);
            var dispatcher = BusinessHandlerTests.Dispatcher(c =>
            {
                c.RegisterInstance(settings.Object);
                c.RegisterInstance(customers.Object);
                c.RegisterInstance(costs.Object);
                c.RegisterInstance(free.Object);
                c.RegisterInstance(M<IEmailController>().Object);
                var countries = M<ICountryController>();
                // "NL" maps to ID 136, the same Land the stored customer has.
                countries.Setup(l => l.FetchByTwoCharacterCode("NL")).Returns(new Land { ID = 136 });
                c.RegisterInstance(countries.Object);
                c.RegisterInstance(M<IUpdateChannelsHelper>().Object);
                // The real reservation controller works on its own unit of work over
                // ConnectionStringEF. It shares the units, costs, customers and settings mocks,
                // and gets bare mocks for everything else.
                c.RegisterInstance<IReserveringBeheerController>(new ReserveringBeheerController(new UnitOfWork(DatabaseController.ConnectionStringEF), units.Object,
                    M<IActionController>().Object, M<IVatController>().Object, costs.Object, customers.Object, M<IPriceController>().Object,
                    M<IBookkeepingController>().Object, settings.Object, M<IRateplanController>().Object, M<IUpdateChannelsHelper>().Object,
                    M<IArrangementController>().Object, M<ISleepPlaceService>().Object, M<IReservationController>().Object, M<ICalculatePrice>().Object));
            });
            var id = "CUB-" + code;

            // Wait blocks until the import ends; a failure surfaces as an AggregateException.
            dispatcher.DispatchAsync(new ImportNewReservationsRequest
            {
                Reservations = new[] { new ChannelReservation
                {
                    // The room's RoomCode equals the unit's CubilisId, and the line assertion
                    // below expects the booking to land on that unit.
                    ChannelType = ChannelType.Cubilis, Source = "Cubilis", Id = id, CreationDate = DateTime.UtcNow, ReceivedAt = DateTime.UtcNow,
                    Start = arrival, End = arrival.AddDays(4), Customer = new ChannelPerson { GivenName = "Anna", Surname = "Jansen", CountryCode = "NL" },
                    Rooms = new[] { new ChannelRoom { Start = arrival, End = arrival.AddDays(4), RoomCode = code, Total = 400m, GuestCount = 2 } }
                } }
            }).Wait();

            using (var uow = new UnitOfWork(new BusinessHandlerTests.Connection().ConnectionString))
            {
                // Single fails if the import stored no reservation or more than one under the
                // external id.
                var stored = uow.Reservering.FindWhere(r => r.ExternReserveringnummer == id).Single();
                var log = uow.ChannelReservationLog.FindWhere(l => l.InternalReservationId == stored.ID).Single();
                // Only the dates are compared, so any time of day stored with the arrival and
                // departure is ignored.
                Assert.Equal(new[] { arrival, arrival.AddDays(4) }, new[] { stored.Aankomstdatum.Date, stored.Vertrekdatum.Date });
                Assert.Equal((int)ReserveringStatus.Gedownload, stored.Status);
                // Only the line that carries a unit is checked, and it must be the unit created
                // above.
                Assert.Equal(acc, uow.ReserveringRegel.FindWhere(r => r.Reservering == stored.ID && r.Accommodatie != null).Single().Accommodatie);
                Assert.Equal((int)ChannelType.Cubilis, log.ChannelType);
            }
        }
    }
}
