Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports SqlServerStandIn
Imports Xunit

' A reservation priced, saved and read back through 030's controllers in the program's own
' container on garrofen_test (its seed: a plain group, VAT code 5 = 9% for the rent).
Public Class ReserveringPrijsBtwTests
    Implements IDisposable

    ' The unit and price lists read here are emptied again, so later tests read what they store.
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each lijst In {(GetType(AccommodatieLijstController), "varCache"), (GetType(AccommodatieLijstController), "varCacheObjects"), (GetType(PrijsLijstController), "varCache")}
            lijst.Item1.GetField(lijst.Item2, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
        Next
    End Sub

    Public Sub New()
        Global.Reserveringsprogramma.StartContainer.Configure()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
    End Sub

    ' Night prices as the price screen enters them (its list read first, as the main window's price
    ' list does): one price list a period, named naam, every night of the week at the period's price.
    Private Shared Sub VoerNachtprijzenIn(naam As String, accommodatieId As Integer, ParamArray perioden As (Date, Date, Decimal)())
        PrijsLijstController.InstanceGet().FetchAll()
        For Each periode In perioden
            Using prijzen As New PrijsBeheerController()
                prijzen.Create()
                prijzen.WijzigNaam(naam)
                prijzen.WijzigAantalNachten(1)
                For Each dag As DayOfWeek In [Enum].GetValues(GetType(DayOfWeek))
                    prijzen.WijzigAccommodatie(accommodatieId, True, dag)
                Next
                Dim ids As New List(Of Integer) From {accommodatieId}
                prijzen.WijzigPrijsMa(periode.Item3, True, ids) : prijzen.WijzigPrijsDi(periode.Item3, True, ids) : prijzen.WijzigPrijsWo(periode.Item3, True, ids)
                prijzen.WijzigPrijsDo(periode.Item3, True, ids) : prijzen.WijzigPrijsVr(periode.Item3, True, ids) : prijzen.WijzigPrijsZa(periode.Item3, True, ids)
                prijzen.WijzigPrijsZo(periode.Item3, True, ids)
                prijzen.Prijs.PrijsPeriode = New List(Of PrijsPeriode) From {New PrijsPeriode With {.Vanaf = periode.Item1, .Tot = periode.Item2}}
                prijzen.Update(True)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub ARentOverTwoPricePeriodsIsSavedAndReadBackWithItsNinePercentVatInItsOwnTotal()
        Dim naam = "PB " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim nieuw = ReserveringFactuurBetalingTests.NieuweEenheidEnKlant(naam)
        Dim accommodatie = nieuw.Accommodatie, klant = nieuw.Klant

        ' 80 from 1 to 8 July, 110 from 8 to 15 July.
        VoerNachtprijzenIn(naam, accommodatie.ID, (#7/1/2030#, #7/8/2030#, 80D), (#7/8/2030#, #7/15/2030#, 110D))

        ' As the reservation screen makes it: the unit on its line, then the stay and the customer.
        Dim id As Integer
        Using rbc As New ReserveringBeheerController()
            rbc.Create()
            rbc.WijzigAccommodatie(rbc.AddReserveringRegel(RegelSoort.Accommodatie), accommodatie.ID)
            rbc.WijzigAankomstDatum(#7/5/2030#)
            rbc.WijzigVertrekDatum(#7/11/2030#)
            rbc.WijzigKlant(klant, False)
            rbc.Update(UpdateCheckAction.None, False, True, False)
            id = rbc.Reservering.ID
        End Using

        Using rbc As New ReserveringBeheerController()
            rbc.Read(id)
            ' Three nights at 80 and three at 110, at 9%: 570 incl., 522.94 excl.
            Dim huur = rbc.Reservering.ReserveringRegel.Single(Function(r) r.Accommodatie.Equals(accommodatie.ID))
            Assert.Equal(570D, huur.PrijsInclusief)
            Assert.Equal(5, huur.Percentage)
            Assert.Equal(naam, rbc.Reservering.Klant.Contactpersoon)
            Assert.Equal("nl", rbc.Reservering.Klant.Taal1.Code)
            Assert.Equal(570D, rbc.Reservering.TotaalInclusiefBtw.Value)
            Assert.Equal(47.06D, rbc.Reservering.TotaalbtwOverig.Value)
            Assert.Equal(0D, rbc.Reservering.TotaalBtwNul.GetValueOrDefault() + rbc.Reservering.TotaalBtwHoog.GetValueOrDefault() + rbc.Reservering.TotaalBtwLaag.GetValueOrDefault())
        End Using
    End Sub

    ' frmReservering's "Herberekenen" on a week typed at 700 and blocked, after the unit got 90 a
    ' night: answered Nee the line keeps its 700; answered Ja it is priced again, 7 x 90, and its line
    ' and the reservation's total follow the new unit price.
    <Fact>
    Public Sub ABlockedRentLineIsRecalculatedThroughOnlyWhenAskedTo()
        Dim accommodatieId, id As Integer
        Using rbc As New ReserveringBeheerController()
            id = ReserveringFactuurBetalingTests.NieuweReservering(rbc, accommodatieId)
        End Using
        VoerNachtprijzenIn("PB " & accommodatieId, accommodatieId, (#9/1/2030#, #9/15/2030#, 90D))
        Using rbc As New ReserveringBeheerController()
            rbc.Read(id)
            Dim huur = rbc.Reservering.ReserveringRegel.Single(Function(r) r.Accommodatie.Equals(accommodatieId))
            rbc.LockRow(rbc.Reservering.ReserveringRegel.IndexOf(huur), True)
            For Each ook In {False, True}
                rbc.BerekenGeblokkeerdeAccommodaties = ook
                rbc.Herberekenen()
                Dim verwacht = If(ook, 630D, 700D)
                Assert.Equal({verwacht, verwacht, verwacht}, {huur.EenheidPrijs.Value, huur.PrijsInclusief, rbc.Reservering.TotaalInclusiefBtw.Value})
            Next
        End Using
    End Sub
End Class
