/*
 * Submits website bookings and asks for packages through a Dispatcher built on a new Unity
 * container for each call. The container holds the real data and messaging registrations, the real
 * submit and package handlers and ReserveringBeheerController, with mocks for the other
 * controllers. Chalet first commits a new unit, guest, week price and one booking-table row, and
 * the tests then check what was stored or offered. Building the Dispatcher also sets static state,
 * the root container and the database controller's connection string, and this replaces whatever
 * an earlier call left there.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Handlers;
using Garrofen.Business.Interfaces;
using Garrofen.Business.Interfaces.Models.Reports;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Business.Requests;
using Garrofen.Data;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Garrofen.OTA.Classes.Definitions;
using Arrangement = Garrofen.Data.Models.Arrangement;
using Boekingstabel = Garrofen.Data.Models.Boekingstabel;
using Garrofen.ReserveringsProgramma.Controllers;
using Moq;
using ServiceStack.Caching;
using SqlServerStandIn;
using Unity;
using Xunit;

namespace Garrofen.Tests
{
    // The website's booking flow through the Dispatcher: the handlers as 032 registers them, 030's
    // reservation controller on garrofen_test, the business controllers it asks stood in by mocks.
    public class ReservationHandlerTests
    {
        private static readonly string Db = MariaDbSetup.ConnectionString("garrofen_test");

        // Mocked controllers answer with empty lists where lists are asked for.
        private class EmptyLists : LookupOrFallbackDefaultValueProvider
        {
            public EmptyLists()
            {
                // Each of the three list types yields a List<T> of the requested type's own
                // argument. For example, a method typed IEnumerable<Arrangement> returns an empty
                // List<Arrangement> instead of the provider's fallback.
                foreach (var t in new[] { typeof(List<>), typeof(IList<>), typeof(IEnumerable<>) })
                    Register(t, (type, mock) => Activator.CreateInstance(typeof(List<>).MakeGenericType(type.GetGenericArguments())));
            }
        }

        private static void Mock<T>(IUnityContainer c, Action<Mock<T>> setup = null) where T : class
        {
            // Each mock gets the empty-list provider before its setup runs, and the mock object is
            // then registered as the container's instance for T.
            var mock = new Mock<T> { DefaultValueProvider = new EmptyLists() };
            setup?.Invoke(mock);
            c.RegisterInstance(mock.Object);
        }

        private static IDispatcher Dispatcher(Klant klant)
        {
            var c = new UnityContainer();
            // SetupAllProperties makes the mock keep the ConnectionString assigned on the next
            // line. Without it, the property would not hold the value that was set.
            c.RegisterInstance<IHaveConnectionString>(new Mock<IHaveConnectionString>().SetupAllProperties().Object);
            c.Resolve<IHaveConnectionString>().ConnectionString = Db;
            new Data.DIContainerConfiguration().Configure(c);
            new Messaging.DIContainerConfiguration().Configure(c);
            c.RegisterInstance<ICacheClient>(new MemoryCacheClient());
            // Handlers that read the root container or DatabaseController's connection string see
            // this container and the test database.
            Garrofen.Shared.Container.RootContainer = c;
            DatabaseController.ConnectionString = Db;
            int nummer;
            using (var uow = new UnitOfWork(Db))
            {
                // The settings' next reservation number is raised past any number already used, so
                // the submitted booking gets a number no stored booking has. For example, 500 with
                // 500 and 501 taken gives 502.
                nummer = uow.Instelling.FindAll().First().VolgendReserveringnummer;
                while (uow.Reservering.FindWhere(r => r.Reserveringnummer == nummer).Any())
                    nummer++;
            }
            // The mocked settings return this object, which holds the free number and prices that
            // include VAT.
            var instelling = new Instelling { PrijzenInclusiefBtw = true, BtwPercentageAccommodaties = 1, VolgendReserveringnummer = nummer, BtwPlichtig = true };
            Mock<ISettingsController>(c, s =>
            {
                s.Setup(x => x.GetSettings()).Returns(instelling);
                s.Setup(x => x.GetSettingsAsync()).ReturnsAsync(instelling);
                s.Setup(x => x.GetSettingsOnline()).Returns(new InstellingenOnline { TijdZone = "Europe/Amsterdam" });
            });
            // Only the test guest's ID is set up; any other ID falls to the mock's defaults.
            Mock<ICustomerController>(c, k => k.Setup(x => x.FetchByID(klant.ID)).Returns(klant));
            // Units and their prices as 032's handlers read them.
            Mock<IAccommodationController>(c, a =>
            {
                // Reads the requested units from the test database and ignores the two flag
                // arguments.
                a.Setup(x => x.GetByIds(It.IsAny<int[]>(), It.IsAny<bool?>(), It.IsAny<bool>())).Returns((int[] ids, bool? o, bool p) =>
                    new UnitOfWork(Db).Accommodatie.FindWhere(x => ids.Contains(x.ID)).ToList());
                // Runs the real booking-table handler with a new unit of work and the mocked
                // settings from this container, so prices come from the rows Chalet stored.
                a.Setup(x => x.GetBoekingTabel(It.IsAny<DateTime>(), It.IsAny<DateTime>(), It.IsAny<int>())).Returns((DateTime from, DateTime until, int id) =>
                    new GetBoekingstabelRequestHandler(new UnitOfWork(Db), c.Resolve<ISettingsController>()).Handle(new GetBoekingstabelRequest(from, until, id)));
            });
            Mock<ICostsController>(c, k => k.Setup(x => x.GetOutstandingCostsAsync(It.IsAny<DateTime>(), It.IsAny<DateTime>(), It.IsAny<bool>(), It.IsAny<int?>(), It.IsAny<bool>(), It.IsAny<string>(), It.IsAny<bool>(), It.IsAny<bool>()))
                .ReturnsAsync(new List<CostOutstanding>()));
            // These mocks are registered with defaults only: methods return empty lists for list
            // types and the mock's default otherwise.
            Mock<IActionController>(c); Mock<IVatController>(c); Mock<IPriceController>(c); Mock<IBookkeepingController>(c);
            Mock<IRateplanController>(c); Mock<Business.Interfaces.Helpers.IUpdateChannelsHelper>(c); Mock<IArrangementController>(c);
            Mock<Business.Interfaces.Accommodations.Services.ISleepPlaceService>(c); Mock<IReservationController>(c); Mock<ICalculatePrice>(c);
            Mock<ICountryController>(c); Mock<ICreatePaymentProvider>(c); Mock<Business.Interfaces.Helpers.IAuditHelper>(c);
            Mock<Gateways.Interfaces.SendGrid.ISendGridGateway>(c); Mock<ServiceStack.Redis.IRedisClient>(c); Mock<Business.Services.IProvideFreeAccommodation>(c);
            // Real types, not mocks: the controller and the two handlers being exercised are
            // resolved from the container.
            c.RegisterType<IReserveringBeheerController, ReserveringBeheerController>();
            c.RegisterType<IHandleAsync<SubmitReservationRequest, SubmitReservationResult>, SubmitReservationRequestHandler>();
            c.RegisterType<IHandleAsync<GetAvailableArrangementsRequest, IEnumerable<Tuple<Arrangement, ReserveringRegel>>>, GetAvailableArrangementsRequestHandler>();
            return c.Resolve<IDispatcher>();
        }

        // A new unit with a week's price from the first of a month of its own, and a guest.
        private static (int Acc, DateTime Arrival, Klant Klant) Chalet()
        {
            using (var uow = new UnitOfWork(Db))
            {
                // Each existing unit moves the arrival one week later, so successive runs use
                // different weeks. For example, ten units give 6 January + 70 days = 16 March
                // 2040.
                var arrival = new DateTime(2040, 1, 6).AddDays(7 * uow.Accommodatie.Count());
                var klant = new Klant { Contactpersoon = "Web gast", Land = 136, Taal = 1 };
                var accommodatie = new Accommodatie { Naam = "Chalet " + Guid.NewGuid().ToString("N").Substring(0, 8), ReserveringGroepID = 1, OnlineBeschikbaar = true };
                var prijs = new Prijs { Naam = "Week", Vanaf = arrival, Tot = arrival.AddDays(7) };
                uow.Klant.Add(klant);
                uow.Accommodatie.Add(accommodatie);
                uow.Prijs.Add(prijs);
                uow.Commit();
                // One seven-night row starts on the arrival day at 700, with a minimum of seven
                // nights, open and marked as an arrival day.
                uow.Boekingstabel.Add(new Boekingstabel
                {
                    PrijsID = prijs.ID, AccommodatieID = accommodatie.ID, Datum = arrival, EindDatum = arrival.AddDays(7), AantalNachten = 7,
                    MinimumAantalNachten = 7, PrijsWaarde = 700m, Beschikbaar = true, IsAankomstDag = true
                });
                uow.Commit();
                return (accommodatie.ID, arrival, klant);
            }
        }

        [Fact]
        public void AWebsiteBookingIsStoredAsARequestPricedAtItsWeeksRent()
        {
            var (acc, arrival, klant) = Chalet();

            // .Result blocks until the async handler has finished and stored the booking.
            var result = Dispatcher(klant).DispatchWithResultAsync(new SubmitReservationRequest
            {
                KlantId = klant.ID, AccommodationId = acc, Arrival = arrival, Departure = arrival.AddDays(7), Adults = 2, Comments = "Late aankomst", SkipSendMail = true,
                Travelers = new[] { new Garrofen.Dto.Traveler { FullName = "Web gast", AccommodationId = acc } }
            }).Result;

            using (var uow = new UnitOfWork(Db))
            {
                var stored = uow.Reservering.FindWhere(r => r.ID == result.Reservering.ID).Single();
                // The booking is stored with status Aanvraag, and its total equals the 700 of the
                // booking-table row.
                Assert.Equal((int)ReserveringStatus.Aanvraag, stored.Status);
                Assert.Equal(klant.ID, stored.KlantID);
                Assert.Equal(700m, stored.TotaalInclusiefBtw);
                Assert.Equal(acc, uow.ReserveringRegel.FindWhere(r => r.Reservering == stored.ID && r.Accommodatie != null).Single().Accommodatie);
            }
        }

        [Fact]
        public void APackageForUpToFourPersonsIsOfferedToAPartyOfFourAndNotToFive()
        {
            var (acc, arrival, klant) = Chalet();
            int pakket;
            using (var uow = new UnitOfWork(Db))
            {
                // The cost is committed first so that its ID exists when the package links it at
                // 50.
                var kosten = new ExtraKosten { Code = "Pakket " + acc, BtwPercentage = uow.BtwPercentage.FindAll().First().ID };
                uow.ExtraKosten.Add(kosten);
                uow.Commit();
                // The publication and booking windows run from yesterday to tomorrow, so the
                // package is current on any run date. Arrival may fall in the chalet's week, and
                // checkout must be its last day.
                var arrangement = new Arrangement
                {
                    Naam = "Gezinsweek", AantalPersonen = 4, ArrangementOp = nameof(ArrangementOp.MaximaleBezetting), ArrangementType = nameof(ArrangementType.WeekArrangement),
                    PublisherePeriodeVan = DateTime.Today.AddDays(-1), PublisherePeriodeTot = DateTime.Today.AddDays(1), BoekVanaf = DateTime.Today.AddDays(-1), BoekTotEnMet = DateTime.Today.AddDays(1),
                    AankomstVanaf = arrival, AankomstTotEnMet = arrival.AddDays(7), UitcheckdatumVan = arrival.AddDays(7), UitcheckdatumTot = arrival.AddDays(7)
                };
                arrangement.ArrangementExtraKosten.Add(new ArrangementExtraKosten { ExtraKosten = kosten.ID, Prijs = 50m });
                arrangement.ArrangementAccommodaties.Add(new ArrangementAccommodaties { Accommodatie = acc });
                uow.Arrangement.Add(arrangement);
                uow.Commit();
                pakket = arrangement.ID;
            }
            var dispatcher = Dispatcher(klant);
            // Asks for packages on a one-line stay in the chalet for the whole week, with the
            // other collections given empty, and returns the IDs offered.
            IEnumerable<int> Offered(int adults) => dispatcher.DispatchWithResultAsync(new GetAvailableArrangementsRequest
            {
                Reservation = new Reservation
                {
                    Arrival = arrival, Departure = arrival.AddDays(7), Adults = adults, Guest = new Guest(), Lines = new List<ReservationLine> { new ReservationLine { AccommodationId = acc } },
                    InformationalLines = new List<InformationalLine>(), Payments = new List<Garrofen.OTA.Classes.Definitions.Payment>(), Travelers = new List<Traveler>()
                }
            }).Result.Select(t => t.Item1.ID);

            // Four adults fit the package's four persons; five exceed it and get nothing.
            Assert.Equal(new[] { pakket }, Offered(4));
            Assert.Empty(Offered(5));
        }
    }
}
