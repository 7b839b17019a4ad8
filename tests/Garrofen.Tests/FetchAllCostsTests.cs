using System;
using System.Collections.Generic;
using System.Linq;
using Garrofen.Business.Handlers;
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
    // The cost list as the program fetches it: through the Dispatcher, handler registered as in
    // 032's DIContainerConfiguration, data from the garrofen_test database (MariaDB).
    public class FetchAllCostsTests
    {
        private class Connection : IHaveConnectionString
        {
            public string ConnectionString { get; set; } = MariaDbSetup.ConnectionString("garrofen_test");
            public string Server { get; set; }
            public string Database { get; set; }
        }

        private static IDispatcher Dispatcher()
        {
            var container = new UnityContainer();
            container.RegisterInstance<IHaveConnectionString>(new Connection());
            new Data.DIContainerConfiguration().Configure(container);
            new Messaging.DIContainerConfiguration().Configure(container);
            container.RegisterType<ICacheClient, MemoryCacheClient>(new ContainerControlledLifetimeManager());
            container.RegisterType<IHandle<FetchAllCostsRequest, List<ExtraKosten>>, FetchAllCostsRequestHandler>();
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

            var costs = Dispatcher().DispatchWithResult(new FetchAllCostsRequest { Touroperator = name.ToUpper() });

            Assert.False(costs.Single(k => k.ID == removed.ID).AltijdToevoegen);
            Assert.True(costs.Single(k => k.ID == onTop.ID).AltijdToevoegen);
            Assert.True(costs.Single(k => k.ID == plain.ID).AltijdToevoegen);
        }
    }
}
