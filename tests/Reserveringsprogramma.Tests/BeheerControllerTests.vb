Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Xunit

' Jobs and rules of 030's master-data controllers; the database tests run against garrofen_test.
Public Class BeheerControllerTests
    <Fact>
    Public Sub ASavedCostKeepsItsCodeAndStartsWithTheAccommodationVat()
        UseTestDatabase()
        Dim code = "T" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim id As Integer
        Using c As New KostenBeheerController()
            c.Create()
            c.WijzigCode(code)
            c.Update()
            id = c.Kosten.ID
        End Using

        Dim opgeslagen = KostenBeheerController.GetKosten(id)
        Assert.Equal(code, opgeslagen.Code)
        Using uow As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)
            Assert.Equal(uow.Instelling.FindAll().First().BtwPercentageAccommodaties, opgeslagen.BtwPercentage)
        End Using
    End Sub

    <Fact>
    Public Sub ProviderCostsStayOffAdditionalInvoicesAndRenterCostsOnlyGoThere()
        Dim aanbieder As New ExtraKosten With {.ID = 1, .Code = "A", .CostApplicableTo = CostApplicableTo.Aanbieder}
        Dim huurder As New ExtraKosten With {.ID = 2, .Code = "H", .CostApplicableTo = CostApplicableTo.Huurder}
        Dim acco As New Accommodatie With {.ID = 5}
        For Each k In {aanbieder, huurder}
            acco.AccommodatieKosten.Add(New AccommodatieKosten With {.Accommodatie = 5, .ExtraKosten = k.ID, .ExtraKosten1 = k})
        Next
        Dim reservering As New Reservering With {.Aankomstdatum = #6/1/2026#, .Vertrekdatum = #6/8/2026#, .Status = ReserveringStatus.Reservering}
        Dim codes = Function() KostenLijstController.GetKostenLijst(reservering, {acco}, True, New List(Of ExtraKosten), Nothing).Select(Function(k) k.Code).ToArray()

        Assert.Equal({"A"}, codes())
        reservering.Status = ReserveringStatus.AanvullendeFactuur
        Assert.Equal({"H"}, codes())
    End Sub

    <Fact>
    Public Sub AStaffelThatIsNoDiscountRefusesPerDayTiers()
        UseTestDatabase()
        Dim c As New ActieBeheerController()
        c.Create()
        c.WijzigSoort(Soort.Staffel)
        c.WijzigIsKorting(False)
        c.AddStaffelKorting(3, ActieStaffelSoort.Dag, 10D, StaffelKortingSoort.PerDag)

        Dim ex = Assert.Throws(Of Exception)(Sub() c.Update())
        Assert.Contains("staffel", ex.Message)
    End Sub

    <Fact>
    Public Sub ARateplanAddsItsSurchargeForThePriceTypeOrElseItsGeneralOne()
        UseTestDatabase()
        Dim prijsId = New Random().Next(100000, 900000)
        Dim dag = #7/1/2030#
        Using uow As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim plan As New Rateplan With {.Naam = "Toeslag " & prijsId, .Vanaf = dag.AddDays(-1), .TotenMet = dag.AddDays(2), .Toeslag = 5D, .ToeslagTriple = 12D}
            plan.Prices.Add(New RateplanPrice With {.PriceID = prijsId})
            uow.Rateplan.Add(plan)
            uow.Commit()
        End Using
        RateplanLijstController.InstanceGet().Notify(Nothing, CrudActie.None)
        Dim prijzen = {New Boekingstabel With {.Datum = dag, .PrijsWaarde = 80D, .AccommodatieID = 1}}
        Dim prijs = Function(soort As PrijsType) RateplanLijstController.InstanceGet().GetRateplansForPrice(prijsId, prijzen, dag, dag, soort).Single().Price

        Assert.Equal(92D, prijs(PrijsType.AccommodatieTriple))
        Assert.Equal(85D, prijs(PrijsType.ExtraKind))
    End Sub
End Class
