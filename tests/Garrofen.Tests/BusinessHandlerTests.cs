using System;
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business;
using Garrofen.Business.Alerts.Parsers;
using Garrofen.Business.Handlers;
using Garrofen.Business.Interfaces.Models;
using Garrofen.Business.Requests;
using Garrofen.Data;
using Garrofen.Data.Interfaces;
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using ServiceStack.Caching;
using SqlServerStandIn;
using Unity;
using Unity.Lifetime;
using Xunit;

namespace Garrofen.Tests
{
    // Handlers as the program reaches them: through the Dispatcher, registered as in 032's
    // DIContainerConfiguration, data from the garrofen_test database (MariaDB).
    public class BusinessHandlerTests
    {
        private class Connection : IHaveConnectionString
        {
            public string ConnectionString { get; set; } = MariaDbSetup.ConnectionString("garrofen_test");
            public string Server { get; set; }
            public string Database { get; set; }
        }

        private static IDispatcher Dispatcher(Action<IUnityContainer> register)
        {
            var container = new UnityContainer();
            container.RegisterInstance<IHaveConnectionString>(new Connection());
            new Data.DIContainerConfiguration().Configure(container);
            new Messaging.DIContainerConfiguration().Configure(container);
            container.RegisterType<ICacheClient, MemoryCacheClient>(new ContainerControlledLifetimeManager());
            register(container);
            return container.Resolve<IDispatcher>();
        }

        [Fact]
        public void ATourOperatorsCostTypeDecidesWhetherACostIsAlwaysAdded()
        {
            var name = "TO " + Guid.NewGuid().ToString("N").Substring(0, 8);
            ExtraKosten removed, onTop, plain;
            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                var btw = uow.BtwPercentage.FindAll().First().ID;
                removed = new ExtraKosten { Code = name + " schoonmaak", AltijdToevoegen = true, BtwPercentage = btw };
                onTop = new ExtraKosten { Code = name + " toeslag", AltijdToevoegen = false, BtwPercentage = btw };
                plain = new ExtraKosten { Code = name + " linnen", AltijdToevoegen = true, BtwPercentage = btw };
                uow.ExtraKosten.Add(removed);
                uow.ExtraKosten.Add(onTop);
                uow.ExtraKosten.Add(plain);
                uow.Commit();
                var to = new Touroperator { Naam = name };
                to.Costs.Add(new TouroperatorCosts { CostID = removed.ID, TourOperatorCostType = TourOperatorCostType.RemoveFromReservation });
                to.Costs.Add(new TouroperatorCosts { CostID = onTop.ID, TourOperatorCostType = TourOperatorCostType.AddOnTopOfRent });
                to.Costs.Add(new TouroperatorCosts { CostID = plain.ID, TourOperatorCostType = TourOperatorCostType.None });
                uow.Touroperator.Add(to);
                uow.Commit();
            }

            var costs = Dispatcher(c => c.RegisterType<IHandle<FetchAllCostsRequest, List<ExtraKosten>>, FetchAllCostsRequestHandler>())
                .DispatchWithResult(new FetchAllCostsRequest { Touroperator = name.ToUpper() });

            Assert.False(costs.Single(k => k.ID == removed.ID).AltijdToevoegen);
            Assert.True(costs.Single(k => k.ID == onTop.ID).AltijdToevoegen);
            Assert.True(costs.Single(k => k.ID == plain.ID).AltijdToevoegen);
        }

        [Fact]
        public void PaymentsChangedAfterADateComeWithTheirReservationsInvoiceNumber()
        {
            var before = DateTime.Now.AddMinutes(-1);
            Betaling invoiced, open;
            int factuurnummer = new Random().Next(100000, 999999);
            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                var klant = new Klant { Contactpersoon = "Betaler", Land = 1, Taal = 1 };
                var metFactuur = new Reservering { Klant = klant, Aankomstdatum = new DateTime(2027, 5, 1), Vertrekdatum = new DateTime(2027, 5, 8), Factuurnummer = factuurnummer };
                var zonder = new Reservering { Klant = klant, Aankomstdatum = new DateTime(2027, 6, 1), Vertrekdatum = new DateTime(2027, 6, 8) };
                uow.Klant.Add(klant);
                uow.Reservering.Add(metFactuur);
                uow.Reservering.Add(zonder);
                uow.Commit();
                invoiced = new Betaling { Datum = DateTime.Today, Bedrag = 100m, BetalingVanReservering = metFactuur.ID };
                open = new Betaling { Datum = DateTime.Today, Bedrag = 50m, BetalingVanReservering = zonder.ID };
                uow.Betaling.Add(invoiced);
                uow.Betaling.Add(open);
                uow.Commit();
            }
            var dispatcher = Dispatcher(c => c.RegisterType<IHandleAsync<FetchPaymentsRequest, List<BetalingDto>>, FetchPaymentsRequestHandler>());

            var payments = dispatcher.DispatchWithResultAsync(new FetchPaymentsRequest { ChangedSince = before }).Result;
            var later = dispatcher.DispatchWithResultAsync(new FetchPaymentsRequest { ChangedSince = DateTime.Now.AddMinutes(1) }).Result;

            Assert.Equal(factuurnummer, payments.Single(p => p.Betaling.ID == invoiced.ID).Factuurnummer);
            Assert.Null(payments.Single(p => p.Betaling.ID == open.ID).Factuurnummer);
            Assert.DoesNotContain(later, p => p.Betaling.ID == invoiced.ID || p.Betaling.ID == open.ID);
        }

        [Fact]
        public void ABookingComAlertIsShownAsADutchExplanationOfItsCause()
        {
            var hotel = new Random().Next(100000, 999999).ToString();
            int id;
            using (var uow = new UnitOfWork(new Connection().ConnectionString))
            {
                var alert = new Garrofen.Models.Alert
                {
                    AlertType = (int)AlertType.BookingComConnectionFailure,
                    Message = "UpdateRates: access denied while trying to change hotel '" + hotel + "'",
                    CreatedOn = DateTime.Now
                };
                uow.Alert.Add(alert);
                uow.Commit();
                id = alert.ID;
            }
            var dispatcher = Dispatcher(c =>
            {
                // Registered as 032's DIContainerConfiguration does; the factory class is internal.
                c.RegisterType(typeof(IMessageParserFactory), typeof(IMessageParserFactory).Assembly.GetType("Garrofen.Business.Alerts.Parsers.MessageParserFactory"));
                c.RegisterType<IHandle<GetAllAlertsRequest, IEnumerable<Alert>>, GetAllAlertsRequestHandler>();
            });

            var shown = dispatcher.DispatchWithResult(new GetAllAlertsRequest()).Single(a => a.ID == id);

            Assert.Equal("Versturen prijzen naar Booking.com mislukt: Toegang geweigerd voor synchronisatie met hotelcode '" + hotel
                + "'. Stel Garrofen in als Connectivity provider in het extranet van Booking.com.", shown.Description);
        }
    }
}
