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
using Garrofen.Data.Models;
using Garrofen.Messaging.Interfaces;
using Unity;
using Xunit;

namespace Garrofen.Tests
{
    // Channel imports and task generation through the Dispatcher, on the garrofen_test database.
    public class ChannelAndTaskHandlerTests
    {
        [Fact]
        public void AnArrivalTaskIsMadeOnlyForConfirmedBookingsWithinItsTerm()
        {
            int due, later, option, definitie;
            using (var uow = new UnitOfWork(new BusinessHandlerTests.Connection().ConnectionString))
            {
                // The park's zone by its IANA name: Mono knows no Windows zone names, the handler's fallback.
                var online = uow.InstellingenOnline.FindAll().FirstOrDefault();
                if (online == null)
                    uow.InstellingenOnline.Add(online = new InstellingenOnline());
                online.TijdZone = online.TijdZone ?? "Europe/Amsterdam";
                var klant = new Klant { Contactpersoon = "Gast", Land = 1, Taal = 1 };
                uow.Klant.Add(klant);
                Reservering Book(int days, ReserveringStatus status)
                {
                    var r = new Reservering { Klant = klant, Aankomstdatum = DateTime.Now.Date.AddDays(days), Vertrekdatum = DateTime.Now.Date.AddDays(days + 7), Status = (int)status };
                    uow.Reservering.Add(r);
                    uow.ReserveringRegel.Add(new ReserveringRegel { Reservering1 = r, Percentage = uow.BtwPercentage.FindAll().First().ID });
                    return r;
                }
                var d = Book(1, ReserveringStatus.Bevestiging);
                var l = Book(10, ReserveringStatus.Bevestiging);
                var o = Book(1, ReserveringStatus.Reservering);
                var def = new TaakDefinitie
                {
                    Naam = "Welkomstmail", TaakSoort = TaakSoort.EmailContract, ActiefAantal = 2, ActiefTermijn = TaakTermijn.Dagen,
                    ActiefVeld = TaakVeld.Aankomstdatum, ActiefVoorNa = TaakVoorNa.Voor, ActiefVanaf = DateTime.UtcNow.AddDays(-1), Gestart = true
                };
                uow.TaakDefinitie.Add(def);
                uow.Commit();
                (due, later, option, definitie) = (d.ID, l.ID, o.ID, def.ID);
            }
            var dispatcher = BusinessHandlerTests.Dispatcher(c =>
            {
                c.RegisterType<ISettingsController, SettingsController>();
                c.RegisterType<IHandle<GetSettingsOnlineRequest, InstellingenOnline>, GetSettingsOnlineRequestHandler>();
                c.RegisterType<IHandleAsync<GenerateTasksRequest, List<Taak>>, GenerateTasksRequestHandler>();
            });

            var taken = dispatcher.DispatchWithResultAsync(new GenerateTasksRequest(definitie)).Result;

            var ids = new[] { due, later, option };
            Assert.Equal(new int?[] { due }, taken.Where(t => ids.Contains(t.ReservationId.GetValueOrDefault())).Select(t => t.ReservationId));
        }
    }
}
