' Exercises the master-data controllers mostly in the order the edit screens use: Create, the
' Wijzig… setters, then Update. Each test then reads the result back through a static reader, a
' list controller or a fresh unit of work. Most tests first call UseTestDatabase, which installs a
' fresh root container and points DatabaseController at garrofen_test; the cost-list test touches
' no database. Names and codes get a random GUID suffix so they do not clash with rows that
' earlier runs left in the shared database.
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Xunit

' Jobs and rules of 030's master-data controllers; the database tests run against garrofen_test.
Public Class BeheerControllerTests
    <Fact>
    Public Sub ASavedCostKeepsItsCodeAndStartsWithTheAccommodationVat()
        UseTestDatabase()
        ' Eight hex characters from a new GUID make the code unique per run, so the read-back
        ' cannot match an older row.
        Dim code = "T" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim id As Integer
        Using c As New KostenBeheerController()
            c.Create()
            c.WijzigCode(code)
            c.Update()
            ' The ID exists only once Update has saved the row.
            id = c.Kosten.ID
        End Using

        Dim opgeslagen = KostenBeheerController.GetKosten(id)
        Assert.Equal(code, opgeslagen.Code)
        Using uow As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)
            ' A new cost takes its VAT from the first settings row's accommodation rate, so the
            ' expected value is read from the database instead of being fixed.
            Assert.Equal(uow.Instelling.FindAll().First().BtwPercentageAccommodaties, opgeslagen.BtwPercentage)
        End Using
    End Sub

    <Fact>
    Public Sub ProviderCostsStayOffAdditionalInvoicesAndRenterCostsOnlyGoThere()
        ' These are in-memory objects only: GetKostenLijst gets the accommodation and an empty
        ' extra-cost list passed in directly.
        Dim aanbieder As New ExtraKosten With {.ID = 1, .Code = "A", .CostApplicableTo = CostApplicableTo.Aanbieder}
        Dim huurder As New ExtraKosten With {.ID = 2, .Code = "H", .CostApplicableTo = CostApplicableTo.Huurder}
        Dim acco As New Accommodatie With {.ID = 5}
        For Each k In {aanbieder, huurder}
            acco.AccommodatieKosten.Add(New AccommodatieKosten With {.Accommodatie = 5, .ExtraKosten = k.ID, .ExtraKosten1 = k})
        Next
        Dim reservering As New Reservering With {.Aankomstdatum = #6/1/2026#, .Vertrekdatum = #6/8/2026#, .Status = ReserveringStatus.Reservering}
        ' This is a lambda, not a value, so each call rebuilds the list from the reservation's
        ' current status.
        Dim codes = Function() KostenLijstController.GetKostenLijst(reservering, {acco}, True, New List(Of ExtraKosten), Nothing).Select(Function(k) k.Code).ToArray()

        Assert.Equal({"A"}, codes())
        reservering.Status = ReserveringStatus.AanvullendeFactuur
        ' Changing only the status flips the result: a plain reservation gets provider cost A
        ' only, and an additional invoice gets renter cost H only.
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

        ' Update rejects per-day tiers on a staffel that is not a discount, and the exception
        ' message must mention staffel.
        Dim ex = Assert.Throws(Of Exception)(Sub() c.Update())
        Assert.Contains("staffel", ex.Message)
    End Sub

    <Fact>
    Public Sub ARateplanAddsItsSurchargeForThePriceTypeOrElseItsGeneralOne()
        UseTestDatabase()
        ' A random price ID keeps this plan apart from earlier runs' plans, so Single finds
        ' exactly one.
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

        ' Worked: base 80 plus the triple surcharge 12 gives 92. ExtraKind has no surcharge of its
        ' own, so it falls back to the general 5, giving 85.
        Assert.Equal(92D, prijs(PrijsType.AccommodatieTriple))
        Assert.Equal(85D, prijs(PrijsType.ExtraKind))
    End Sub

    <Fact>
    Public Sub ATaskDefinitionIsSavedThroughItsControllerAndListedInTheTasksTab()
        UseTestDatabase()
        Dim naam = "Taak " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim takenTab = TaakDefinitieLijstController.InstanceGet().FetchAll() ' the Taken tab's list, loaded when the tab opens
        Using c As New TaakDefinitieBeheerController()
            c.Create()
            c.WijzigNaam(naam)
            c.WijzigActiveringTermijn(TaakTermijn.Dagen)
            c.WijzigActiveringVeld(TaakVeld.Bedrag)
            Assert.Equal(TaakTermijn.Uren, c.TaakDefinitie.ActiefTermijn) ' Bedrag is offered without the Termijn/Aantal intervals
            ' Switching the field to Nu afterwards is the value that must be saved and read back
            ' below.
            c.WijzigActiveringVeld(TaakVeld.Nu)
            c.WijzigDoel("Bel de gast")
            c.Update()
            Assert.False(c.NeedsSave())
        End Using

        ' The list was fetched before the save, yet it now holds the new definition, so saving
        ' through the controller updates the already loaded list.
        Dim opgeslagen = takenTab.Single(Function(t) t.Naam = naam)
        Assert.Equal(TaakVeld.Nu, TaakDefinitieBeheerController.ReadTaakDefinitie(opgeslagen.ID).ActiefVeld)
    End Sub

    <Fact>
    Public Sub AHolidaySavedThroughItsControllerIsTheHolidayOfItsCountryOnItsDays()
        UseTestDatabase()
        Dim naam = "Vakantie " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim lijst = VakantieLijstController.InstanceGet()
        lijst.FetchAll() ' the holidays list, as the planning board loads it
        Using c As New VakantieBeheerController()
            c.Create()
            c.WijzigOmschrijving(naam)
            c.WijzigVanaf(#2/17/2036#)
            c.WijzigTotEnMet(#2/25/2036#)
            c.WijzigLand(3)
            c.Update()

            ' The range ends on the 25th inclusive, so country 3 finds the holiday that day.
            ' Country 1, and the following day, get the empty string.
            Assert.Equal(naam, lijst.GetVakantie(#2/25/2036#, 3))
            Assert.Equal("", lijst.GetVakantie(#2/25/2036#, 1))
            Assert.Equal("", lijst.GetVakantie(#2/26/2036#, 3))
            c.Delete() ' the next run finds its own holiday on these days
        End Using
    End Sub

    <Fact>
    Public Sub AnAccommodationCanBeLinkedToOneReviewOnly()
        UseTestDatabase()
        Dim huis As New Accommodatie With {.Naam = "Review " & Guid.NewGuid().ToString("N").Substring(0, 8)}
        Using uow As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.Accommodatie.Add(huis)
            uow.Commit()
        End Using
        ReviewLijstController.InstanceGet().FetchAll()
        For Each naam In {huis.Naam & " 1", huis.Naam & " 2"}
            Using c As New ReviewBeheerController()
                c.Create()
                c.WijzigName(naam)
                c.WijzigAccommodatie(huis, True)
                If naam.EndsWith("1") Then
                    c.Update()
                Else
                    ' The second review links the same accommodation, so its save is refused with
                    ' this exact message.
                    Dim ex = Assert.Throws(Of Exception)(Sub() c.Update())
                    Assert.Equal("Een accommodatie mag maar aan 1 review gekoppeld zijn.", ex.Message)
                End If
            End Using
        Next
    End Sub

    <Fact>
    Public Sub ThePriceCheckFindsAPriceWithAnActiveDayWithoutAPrice()
        UseTestDatabase()
        ' The price controller becomes a Moq mock whose DefaultValue is Mock, so its members
        ' return mock objects instead of null.
        Unity.UnityContainerExtensions.RegisterInstance(Of Garrofen.Business.Interfaces.IPriceController)(Garrofen.Shared.Container.RootContainer,
            New Moq.Mock(Of Garrofen.Business.Interfaces.IPriceController)() With {.DefaultValue = Moq.DefaultValue.Mock}.Object)
        Dim huis As New Accommodatie With {.Naam = "Prijscontrole " & Guid.NewGuid().ToString("N").Substring(0, 8)}
        Using uow As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.Accommodatie.Add(huis)
            uow.Commit()
        End Using
        AccommodatieLijstController.InstanceGet().Notify(Nothing, CrudActie.None)
        PrijsLijstController.InstanceGet().FetchAll()
        Dim ids As New Dictionary(Of Boolean, Integer)
        ' A price for every day, and one that leaves Sunday without a price (PrijzenControleren reads each back).
        For Each zondagLeeg In {False, True}
            Using c As New PrijsBeheerController()
                c.Create()
                c.WijzigNaam(huis.Naam)
                ' The price covers one night, and the house is switched on for every weekday, so
                ' each day is an active day that needs a price.
                c.WijzigAantalNachten(1)
                For Each dag As DayOfWeek In [Enum].GetValues(GetType(DayOfWeek))
                    c.WijzigAccommodatie(huis.ID, True, dag)
                Next
                Dim acc As New List(Of Integer) From {huis.ID}
                c.WijzigPrijsMa(95D, True, acc) : c.WijzigPrijsDi(95D, True, acc) : c.WijzigPrijsWo(95D, True, acc) : c.WijzigPrijsDo(95D, True, acc)
                ' In the second pass Sunday gets Nothing instead of 95, leaving one active day
                ' without a price.
                c.WijzigPrijsVr(95D, True, acc) : c.WijzigPrijsZa(95D, True, acc) : c.WijzigPrijsZo(If(zondagLeeg, CType(Nothing, Decimal?), 95D), True, acc)
                c.Prijs.PrijsPeriode = New List(Of PrijsPeriode) From {New PrijsPeriode With {.Vanaf = #6/1/2037#, .Tot = #6/15/2037#}}
                c.Update(True)
                ids(zondagLeeg) = c.Prijs.ID
            End Using
        Next

        For Each zondagLeeg In {False, True}
            Using c As New PrijsBeheerController()
                c.Read(ids(zondagLeeg))
                ' After Read reloads the saved price, NietAllePrijzenGevuld is True only for the
                ' price with the empty Sunday.
                Assert.Equal(zondagLeeg, c.NietAllePrijzenGevuld())
            End Using
        Next
    End Sub
End Class
