' Makes and saves an owner settlement through EindafrekeningController, using the program's own
' container. It first saves a new owner, a house and a guest invoice under a GUID-based name. It
' then checks both the returned settlement and the row it saved. xUnit calls Dispose after the
' test, which clears the unit list through ReserveringFactuurBetalingTests.LeegEenhedenLijst.
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports SqlServerStandIn
Imports Xunit

' The owner settlement as the batch settlement screen makes and saves it, on garrofen_test (seed:
' VAT rates Nul, Laag 6%, Hoog 21%, Overig 9%; the settlement's own VAT Hoog), in the program's own container.
Public Class EindafrekeningControllerTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        ReserveringFactuurBetalingTests.LeegEenhedenLijst()
    End Sub

    <Fact>
    Public Sub TheOwnersRentIsSettledWithTheVatRatesOfTheirNamesAndSaved()
        Global.Reserveringsprogramma.StartContainer.Configure()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        Dim naam = "EA " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim eigenaar As New Klant With {.Contactpersoon = naam, .Land = 136, .Taal = 1}
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            uow.Klant.Add(eigenaar)
            uow.Commit()
            Dim huis As New Accommodatie With {.Naam = naam, .ReserveringGroepID = 2, .Eigenaar = eigenaar.ID}
            uow.Accommodatie.Add(huis)
            Dim gast As New Klant With {.Contactpersoon = naam & " gast", .Land = 136, .Taal = 1}
            ' The stay falls inside the settlement month and carries no commission, so the owner's
            ' rent is the full line price.
            Dim factuur As New Reservering With {.Klant = gast, .Aankomstdatum = #9/2/2030#, .Vertrekdatum = #9/9/2030#, .Status = 2, .Volwassen = 2, .ProvisiePercentage = 0D, .ProvisieBedrag = 0D}
            factuur.ReserveringRegel.Add(New ReserveringRegel With {.Omschrijving = "Huur", .RegelSoort = RegelSoort.Accommodatie, .Accommodatie1 = huis,
                .KostenVanaf = #9/2/2030#, .KostenTotEnMet = #9/9/2030#, .Aantal = 1, .PrijsInclusief = 1210D, .PrijsExclusief = 1000D, .Percentage = 3})
            uow.Reservering.Add(factuur)
            uow.Commit()
        End Using

        ' The owner's ID and a one-month period select the stay; the other arguments are zero, an
        ' empty list or False.
        Dim afrekening = New EindafrekeningController().EindafrekeningMakenEnOpslaan(eigenaar.ID, #9/1/2030#, #9/30/2030#, 0D, New List(Of Integer), False, False, #10/1/2030#, False)

        Assert.Equal(1210D, afrekening.TotaalHuurInclusiefBtw)
        ' The three extra VAT percentages come back as the seed's Laag 6, Hoog 21 and Overig 9
        ' rates.
        Assert.Equal({6D, 21D, 9D}, {afrekening.TotaalExtraBtwPercentageA, afrekening.TotaalExtraBtwPercentageB, afrekening.TotaalExtraBtwPercentageC})
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim opgeslagen = uow.Reservering.FindById(afrekening.Id)
            Assert.Equal(afrekening.Nummer, opgeslagen.Factuurnummer)
            ' The settlement is saved as a reservation whose invoice number is the settlement
            ' number and whose total is the negated 1210.
            Assert.Equal(1210D, -opgeslagen.TotaalInclusiefBtw.Value)
        End Using
    End Sub
End Class
