Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Shared
Imports Moq
Imports ServiceStack.Caching
Imports SqlServerStandIn
Imports Unity
Imports Xunit

Public Class KostenControllerTests
    ' The controllers resolve the channel helper and the cache from the root container; DatabaseController then also
    ' hands the connection string to the registered IHaveConnectionString.
    Private Shared Sub UseTestDatabase()
        Dim c As New UnityContainer()
        c.RegisterInstance(Of IHaveConnectionString)(New Mock(Of IHaveConnectionString)().SetupAllProperties().Object)
        c.RegisterInstance(Of IUpdateChannelsHelper)(New Mock(Of IUpdateChannelsHelper)().Object)
        c.RegisterInstance(Of ICacheClient)(New MemoryCacheClient())
        Container.RootContainer = c
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
    End Sub

    ' Against the garrofen_test database that test.sh starts and seeds (README "SQL Server stand-in").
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
        Assert.Equal(1, opgeslagen.BtwPercentage) ' Instelling.BtwPercentageAccommodaties of the seed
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
End Class
