' Builds one owner with 15% commission, a guest, and two houses at the 21% rate. Each house gets a
' confirmed stay priced at 1090 including 9% VAT, plus a text line. Everything is saved under one
' random number. Each test recalculates only the first house's stay, then reads both stays back
' through Opgeslagen. The constructor runs before each test, so each test works on freshly saved
' rows.
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports SqlServerStandIn
Imports Xunit

' frmMain's "Btw herberekenen" and "Provisies herberekenen" over garrofen_test, through the container
' the program's start builds: confirmed stays of the chosen units get their unit's VAT rate and their
' owner's commission; a stay of another unit in the same selection is left alone. Each stay has a
' text line too, without a unit.
Public Class HerberekenenTests
    ''' <summary>
    ''' The two stays use this number and the next one as reservation numbers, and the
    ''' recalculations take these two numbers as their range.
    ''' </summary>
    Private ReadOnly _nummer As Integer = New Random().Next(10000000, 90000000)
    Private ReadOnly _units As New List(Of Accommodatie)

    Public Sub New()
        Global.Reserveringsprogramma.StartContainer.Configure()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim eigenaar As New Klant With {.Contactpersoon = "Eigenaar " & _nummer, .Woonplaats = "Garrofen", .Land = 136, .Taal = 1, .Provisie = 15D}
            Dim gast As New Klant With {.Contactpersoon = "Gast " & _nummer, .Woonplaats = "Garrofen", .Land = 136, .Taal = 1}
            uow.Klant.Add(eigenaar) : uow.Klant.Add(gast)
            uow.Commit()
            ' The ID of the seeded 21% rate becomes both houses' VAT rate, while the stays
            ' themselves are saved at 9%.
            Dim hoog = uow.BtwPercentage.FindAll().First(Function(b) b.PercentageHuidig = 21D).ID
            For i = 0 To 1
                _units.Add(New Accommodatie With {.Naam = $"Herberekenen {i} {_nummer}", .BtwTarief = hoog, .Eigenaar = eigenaar.ID})
                uow.Accommodatie.Add(_units(i))
            Next
            uow.Commit()
            For i = 0 To 1
                Dim r As New Reservering With {.Klant = gast, .Reserveringnummer = _nummer + i, .Status = ReserveringStatus.Bevestiging, .Aankomstdatum = #10/5/2036#, .Vertrekdatum = #10/12/2036#, .Volwassen = 2, .TotaalInclusiefBtw = 1090D, .TotaalExclusiefBtw = 1000D}
                ' Net 1000 plus 9% gives the 1090 kept as both unit price and inclusive price.
                r.ReserveringRegel.Add(New ReserveringRegel With {.RegelSoort = RegelSoort.Accommodatie, .Accommodatie = _units(i).ID, .Aantal = 1, .Percentage = 1, .EenheidPrijs = 1090D, .PrijsInclusief = 1090D, .PrijsExclusief = 1000D, .Btw = 9D})
                r.ReserveringRegel.Add(New ReserveringRegel With {.Regelnummer = 1, .RegelSoort = RegelSoort.Tekst, .Omschrijving = "Welkom", .Percentage = 1})
                uow.Reservering.Add(r)
            Next
            uow.Commit()
        End Using
        AccommodatieLijstController.InstanceGet().Notify(Nothing, CrudActie.Alle)
    End Sub

    Private Function Opgeslagen(i As Integer) As Reservering
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim nr = _nummer + i
            Dim r = uow.Reservering.FindAll().Single(Function(x) x.Reserveringnummer = nr)
            ' Only lines with a house are kept, which drops the text line so Single works on the
            ' house line.
            r.ReserveringRegel = uow.ReserveringRegel.FindAll().Where(Function(x) x.Reservering = r.ID AndAlso x.Accommodatie IsNot Nothing).ToList()
            Return r
        End Using
    End Function

    <Fact>
    Public Sub VatRecalculationGivesTheChosenUnitsStayItsUnitsRate()
        ' The status, both date ranges and the number range cover both stays, and the house list
        ' narrows the recalculation to the first.
        ReserveringBeheerController.BtwInReserveringenHerberekenen({ReserveringStatus.Bevestiging}.ToList(), #1/1/2036#, #12/31/2036#, #1/1/2036#, #12/31/2036#, _nummer, _nummer + 1, {_units(0).ID}.ToList())

        Dim gekozen = Opgeslagen(0)
        ' Worked: 1090 inclusive at 21% is 1090 / 1.21 = 900.826…, which rounds to 900.83, and the
        ' stay's net total follows.
        Assert.Equal({21D, 900.83D}, {gekozen.ReserveringRegel.Single().Btw, gekozen.ReserveringRegel.Single().PrijsExclusief})
        Assert.Equal(900.83D, gekozen.TotaalExclusiefBtw.Value)
        ' The second house's stay keeps its original net 1000.
        Assert.Equal(1000D, Opgeslagen(1).ReserveringRegel.Single().PrijsExclusief)
    End Sub

    <Fact>
    Public Sub CommissionRecalculationGivesTheChosenUnitsStayItsOwnersCommission()
        ReserveringBeheerController.ProvisiesInReserveringenHerberekenen({ReserveringStatus.Bevestiging}.ToList(), #1/1/2036#, #12/31/2036#, #1/1/2036#, #12/31/2036#, _nummer, _nummer + 1, {_units(0).ID}.ToList())

        Dim gekozen = Opgeslagen(0)
        ' Worked: 15% of the inclusive 1090 is 163.5.
        Assert.Equal({15D, 163.5D}, {gekozen.ProvisiePercentage.Value, gekozen.ProvisieBedrag.Value})
        ' The unchosen stay gets no commission amount, and GetValueOrDefault reads a null as 0.
        Assert.Equal(0D, Opgeslagen(1).ProvisieBedrag.GetValueOrDefault())
    End Sub
End Class
