' Works out how much a customer has already paid in advance on deleted reservations, and
' recalculates the commission on one reservation. The advance amount comes from summing matching
' reservation lines through the unit of work. The commission routine loads the reservation in a
' ReserveringBeheerController, optionally resets the percentage, recalculates, saves and writes an
' audit record.
Imports System.Data.SqlClient
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Shared
Imports Z.EntityFramework.Plus

Namespace Controllers
    Partial Public Class EindafrekeningController


        Public Shared Function GetBedragVorigeVoorschotten(eigenaar As Integer, bestaandid As Integer, unitOfWork As Data.Interfaces.IUnitOfWork) As Decimal
            Dim lq As IQueryable(Of Decimal)
            ' A zero bestaandid means no reservation is excluded, so every deleted reservation of
            ' the customer counts.
            If bestaandid = 0 Then
                lq = (From r In unitOfWork.Reservering.FindAll()
                      Join rr In unitOfWork.ReserveringRegel.FindAll() On r.ID Equals rr.Reservering
                      Where (r.Status = ReserveringStatus.DTB_Deleted) AndAlso (r.KlantID = eigenaar) AndAlso (rr.Omschrijving = conTotaalVooruitBetaald)
                      Select rr.PrijsInclusief).AsQueryable
            Else
                lq = (From r In unitOfWork.Reservering.FindAll()
                      Join rr In unitOfWork.ReserveringRegel.FindAll() On r.ID Equals rr.Reservering
                      Where (r.ID <> bestaandid) AndAlso (r.Status = ReserveringStatus.DTB_Deleted) AndAlso (r.KlantID = eigenaar) AndAlso (rr.Omschrijving = conTotaalVooruitBetaald)
                      Select rr.PrijsInclusief).AsQueryable
            End If
            Dim vorigeVoorschot As Decimal = 0
            If lq.Any Then
                ' The lines are negated. For example, lines of -100 and -50 sum to -150, which
                ' gives 150. Any is checked first so that an empty set gives 0 instead of summing
                ' nothing.
                vorigeVoorschot = -lq.Sum(Function(s) s)
            End If

            ' Both branches here filter on r.ID <> bestaandid. When bestaandid is 0, no
            ' reservation is excluded by that test.
            If bestaandid = 0 Then
                lq = (From r In unitOfWork.Reservering.FindAll()
                      Join rr In unitOfWork.ReserveringRegel.FindAll() On r.ID Equals rr.Reservering
                      Where (r.ID <> bestaandid) AndAlso (r.Status = ReserveringStatus.DTB_Deleted) AndAlso (r.KlantID = eigenaar) AndAlso (rr.Omschrijving = conTotaalVoorigVoorschot)
                      Select rr.PrijsInclusief).AsQueryable
            Else
                lq = (From r In unitOfWork.Reservering.FindAll()
                      Join rr In unitOfWork.ReserveringRegel.FindAll() On r.ID Equals rr.Reservering
                      Where (r.ID <> bestaandid) AndAlso (r.Status = ReserveringStatus.DTB_Deleted) AndAlso (r.KlantID = eigenaar) AndAlso (rr.Omschrijving = conTotaalVoorigVoorschot)
                      Select rr.PrijsInclusief).AsQueryable
            End If
            Dim gecorrigeerdeVoorschot As Decimal = 0
            If lq.Any Then
                gecorrigeerdeVoorschot = lq.Sum
            End If

            ' Earlier corrections are subtracted from the advances. With 150 in advances and a
            ' correction line of 40, the result is 110.
            Dim res As Decimal = vorigeVoorschot - gecorrigeerdeVoorschot
            Return res
        End Function

        Public Shared Sub HerberekenProvisie(id As Integer, percentageOpnieuwToekennen As Boolean)
            Using ctr = New ReserveringBeheerController
                With ctr
                    .Read(id)
                    If percentageOpnieuwToekennen Then
                        ' Each accommodation that has an owner overwrites the percentage. With
                        ' several owners, the last one in the list decides it.
                        For Each acco In ctr.GetAccommodatiesInReservering
                            If acco.Eigenaar.HasValue Then
                                Dim prov = KlantLijstController.GetById(acco.Eigenaar.Value).Provisie
                                .WijzigProvisiePercentage(prov)
                            End If
                        Next
                    End If
                    .BerekenProvisie(.Reservering)

                    ' The save happens only after the recalculation, so the stored commission
                    ' matches the percentage set above.
                    .Update(UpdateCheckAction.ThrowException, False, True, True)
                    AuditBeheerController.AddAuditRecord(CrudActie.Update, BusinessType.Reserveringen, Nothing, Nothing, .Reservering.ID, "Provisies herberekend", 0, Nothing)
                End With
            End Using
        End Sub
    End Class
End Namespace
