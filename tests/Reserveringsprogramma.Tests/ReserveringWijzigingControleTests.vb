' Checks the reservation controller's save-conflict rule on the test database. One controller can
' save the same reservation several times in a row. Once a second controller reads and saves it in
' between, the first one's next save is refused with a concurrency exception. The stored row then
' keeps both the other's change and the first's last accepted value.
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma
Imports Garrofen.ReserveringsProgramma.Controllers
Imports SqlServerStandIn
Imports Xunit

' The program's own change check (ReserveringBeheerController.MagOpslaan) compares the change time
' it holds, the server's getdate() of its last save, with the stored one: on garrofen_test, in the
' program's own container.
Public Class ReserveringWijzigingControleTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates and disposes one class instance per test, so this shared helper runs after
    ''' every test in the class.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ReserveringFactuurBetalingTests.LeegEenhedenLijst()
    End Sub

    <Fact>
    Public Sub AReservationSavedTwiceInARowIsSavedButNotOverASaveByAnotherInBetween()
        Global.Reserveringsprogramma.StartContainer.Configure()
        DatabaseController.ConnectionString = MariaDbSetup.ConnectionString("garrofen_test")
        Dim naam = "WC " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim nieuw = ReserveringFactuurBetalingTests.NieuweEenheidEnKlant(naam)
        Dim accommodatie = nieuw.Accommodatie, klant = nieuw.Klant

        Using rbc As New ReserveringBeheerController()
            rbc.Create()
            rbc.WijzigAccommodatie(rbc.AddReserveringRegel(RegelSoort.Accommodatie), accommodatie.ID)
            rbc.WijzigAankomstDatum(#8/5/2030#)
            rbc.WijzigVertrekDatum(#8/9/2030#)
            rbc.WijzigKlant(klant, False)
            rbc.Update(UpdateCheckAction.ThrowException, False, True, False)
            rbc.WijzigAantalVolwassen(2)
            ' Saves two and three by the same controller follow its own first save and must go
            ' through without a conflict.
            rbc.Update(UpdateCheckAction.ThrowException, False, True, False)
            rbc.WijzigAantalVolwassen(3)
            rbc.Update(UpdateCheckAction.ThrowException, False, True, False)

            Using ander As New ReserveringBeheerController()
                ander.Read(rbc.Reservering.ID)
                ander.WijzigVrijveld1("ander")
                ' This save by a freshly reading controller is the change made in between.
                ander.Update(UpdateCheckAction.ThrowException, False, True, False)
            End Using
            rbc.WijzigAantalVolwassen(4)
            Dim fout = Assert.Throws(Of System.Data.Entity.Infrastructure.DbUpdateConcurrencyException)(Sub() rbc.Update(UpdateCheckAction.ThrowException, False, True, False))
            Assert.Contains("intussen door een ander gewijzigd", fout.Message)
        End Using

        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim opgeslagen = uow.Reservering.FindWhere(Function(r) r.KlantID = klant.ID).Single()
            ' Volwassen is 3 from the last accepted save, not the refused 4; Single holds because
            ' the customer was created for this test alone.
            Assert.Equal(3, opgeslagen.Volwassen)
            Assert.Equal("ander", opgeslagen.Vrijveld1)
        End Using
    End Sub
End Class
