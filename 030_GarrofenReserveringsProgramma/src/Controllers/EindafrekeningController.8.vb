' Undoes an end settlement, which is stored as a Reservering. It loads the settlement twice: once
' through a ReserveringBeheerController, which edits its lines and payments, and once through a
' UnitOfWork, which clears the links from other reservations, lines and owner lines that point at
' it. The controller saves its own changes before its Using block ends, and only after that does
' uw.Commit save the unit-of-work changes. The list is notified only after both have been saved.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Shared
Imports ServiceStack
Imports Z.EntityFramework.Plus
Imports System.Data.Entity

Namespace Controllers
Partial Public Class EindafrekeningController

    ''' <summary>
    ''' Deze functie verwijdert de eindafrekening voor de opgegeven reservering
    ''' </summary>
    ''' <param name="eindafrekeningId"></param>
    Public Shared Sub DeleteEindAfrekening(eindafrekeningId As Integer)

        'Selecteer de eindafrekening
        Dim strInfo As String = String.Empty
        ' If the id is unknown, nothing is changed and no error is raised.
        Dim eindafrekening As Reservering = ReserveringLijstController.FetchByID(eindafrekeningId)

        If eindafrekening IsNot Nothing Then
            Using uw As UnitOfWork = New UnitOfWork(DatabaseController.ConnectionStringEF)
                Using reserveringController As ReserveringBeheerController = New ReserveringBeheerController()
                    ' Read loads the settlement into reserveringController.Reservering, which the
                    ' loops below and WijzigBetaling work on.
                    reserveringController.Read(eindafrekening.ID)

                    'Verwijder de eindafrekening
                    For Each reserveringRegel As ReserveringRegel In reserveringController.Reservering.ReserveringRegel
                        ' The lines are kept but set to zero, so Herberekenen later produces zero
                        ' amounts.
                        reserveringRegel.EenheidPrijs = 0
                        reserveringRegel.Aantal = 0
                        reserveringRegel.AantalNachten = 0
                        reserveringRegel.PrijsInclusief = 0
                        reserveringRegel.PrijsExclusief = 0
                    Next

                    ' These are lines of other reservations that were marked as processed in this
                    ' settlement.
                    Dim reserveringRegels = From r In uw.ReserveringRegel.FindAll
                                            Where r.VerwerktInEindafrekening = eindafrekeningId
                    ' Reservering on a line is compared with Reservering.ID below, so this yields
                    ' the ids of the parent reservations.
                    Dim reserveringIds = From r In reserveringRegels
                                         Select r.Reservering


                    ' Each line gets its link to this settlement cleared.
                    For Each reserveringRegel As ReserveringRegel In reserveringRegels
                        reserveringRegel.VerwerktInEindafrekening = Nothing
                        uw.ReserveringRegel.Update(reserveringRegel)
                    Next

                    'Update de verrekende reserveringen
                    Dim qry = From r In uw.Reservering.FindAll
                              Where reserveringIds.Contains(r.ID)
                    For Each res As Reservering In qry
                        res.VerwerktInEindafrekening = Nothing
                        uw.Reservering.Update(res)
                    Next


                    'Verwijder betaling indien verrekend in eindafrekening gemaakt
                    Dim qrr = From r In uw.Reservering.IncludeOptimizedByPath("Betaling")
                              Where r.VerrekendInEindafrekening = eindafrekeningId
                    ' These are reservations whose payments were offset in this settlement.
                    ' Betaling is included so that res.Betaling is loaded.
                    For Each res As Reservering In qrr
                        res.VerrekendInEindafrekening = Nothing
                        uw.Reservering.Update(res)
                        'Verwijder de betalingen voor deze reservering
                        For Each b In reserveringController.Reservering.Betaling
                            ' On the settlement, each payment made via res is looked up by its
                            ' list index and set to amount 0, with a remark giving the reason.
                            If b.BetaaldViaReservering = res.ID Then reserveringController.WijzigBetaling(reserveringController.Reservering.Betaling.IndexOf(b), b.Datum, b.Via, b.Journaalpost, 0, "Eindafrekening verwijderd")
                        Next

                        'Verwijder de verrekende ontvangsten bij de verrekende reserveringen
                        For Each b In res.Betaling
                            ' The amount is subtracted from Betaald before it is zeroed. For
                            ' example, Betaald 500 with a 200 payment becomes 300, and that
                            ' payment becomes 0.
                            If b.BetaaldViaReservering = eindafrekening.ID Then
                                res.Betaald -= b.Bedrag
                                b.Bedrag = 0
                                uw.Betaling.Update(b)
                            End If
                        Next

                    Next

                    ' Owner lines that were processed in this settlement are unlinked in the same
                    ' way.
                    Dim qrrr = From r In uw.AccommodatieEigenaarRegel.FindAll
                               Where r.VerwerktInEindafrekening = eindafrekeningId
                    Dim ids = (From r In reserveringRegels Select r.Reservering)
                    For Each r In qrrr
                        r.VerwerktInEindafrekening = Nothing
                        uw.AccommodatieEigenaarRegel.Update(r)
                    Next

                    ' The settlement is recalculated from its zeroed lines, and then both totals
                    ' are forced to 0.
                    reserveringController.Herberekenen()
                    reserveringController.Reservering.TotaalInclusiefBtw = 0
                    reserveringController.Reservering.TotaalExclusiefBtw = 0
                    ' The controller saves the settlement itself with
                    ' UpdateCheckAction.ThrowException, separately from uw.
                    reserveringController.Update(UpdateCheckAction.ThrowException, True, True, False)
                End Using
                uw.Commit()
            End Using

            ' ConvertToLijstItems can yield several list items, and each one is announced as
            ' deleted.
            For Each r In ReserveringLijstItem.ConvertToLijstItems(eindafrekening)
                'Notificeer wijziging
                ReserveringLijstController.InstanceGet().Notify(r, CrudActie.Delete)
            Next
        End If

    End Sub

End Class

End Namespace
