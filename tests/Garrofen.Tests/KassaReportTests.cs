using System;
using System.Linq;
using Garrofen.Business.Interfaces.Requests;
using Garrofen.Data;
using Garrofen.Data.Models;
using Xunit;

namespace Garrofen.Tests
{
    // The report "Geboekt vanuit de kassa" as the report reaches it (through the Dispatcher): the lines the cash register put
    // on a guest's account, found in the database by the header text and the day (string.Contains of variables).
    public class KassaReportTests
    {
        [Fact]
        public void TheCashRegisterReportListsTheSalesPutOnTheAccountOnItsDay()
        {
            var nr = new Random().Next(1000000, 9000000);
            using (var uow = new UnitOfWork(new BusinessHandlerTests.Connection().ConnectionString))
            {
                var klant = new Klant { Contactpersoon = "Kassa " + nr, Land = 136, Taal = 1 };
                var r = new Reservering { Klant = klant, Reserveringnummer = nr, Aankomstdatum = new DateTime(2030, 6, 12), Vertrekdatum = new DateTime(2030, 6, 19), Status = 1, Volwassen = 2 };
                foreach (var (omschrijving, prijs) in new[] { ("- Op rekening gezet - 13-06-2030", 0m), ("Koffie", 3.5m), ("- Op rekening gezet - 14-06-2030", 0m), ("Broodjes", 8m) })
                    r.ReserveringRegel.Add(new ReserveringRegel { Omschrijving = omschrijving, RegelSoort = RegelSoort.Normaal, Aantal = 1, PrijsInclusief = prijs, PrijsExclusief = prijs, Percentage = 1 });
                uow.Reservering.Add(r);
                uow.Commit();
            }

            var lijst = BusinessHandlerTests.Dispatcher().DispatchWithResult(new GetReserveringenFacturenGefactureerdeKostenRequest
            {
                From = new DateTime(2030, 6, 14), Until = new DateTime(2030, 6, 14), FromCashRegister = true
            });

            var verkocht = lijst.Single(p => p.Reserveringnummer == nr);
            Assert.Equal(new[] { "Broodjes" }, verkocht.ReserveringRegels.Select(rr => rr.Omschrijving));
        }
    }
}
