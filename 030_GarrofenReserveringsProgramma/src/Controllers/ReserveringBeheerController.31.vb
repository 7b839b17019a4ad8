' Reads one reservation by ID. The private loader refreshes any reservation already held, then
' queries the record with its related lines, payments, travellers and customer language loaded
' eagerly. ReadAsync passes the result to SetReservering to build the returned status.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers.Helpers
Imports Garrofen.Shared
Imports System.Data.Entity
Imports Z.EntityFramework.Plus

Namespace Controllers
Partial Public Class ReserveringBeheerController
    Inherits Observable(Of Reservering, ViewUpdateArgs)
    Implements IReserveringBeheerController, IDisposable

#Region "Protected methods"

    ''' <summary>
    ''' An ID of zero returns Nothing without touching the database, and an ID with no matching row
    ''' also yields Nothing through FirstOrDefaultAsync.
    ''' </summary>
    Private Async Function GetByIDAsync(id As Integer) As Task(Of Reservering)
        If id = 0 Then
            Return Nothing
        End If

        ' This is skipped when no reservation is held yet, so the first load goes straight to the
        ' query.
        If varReservering IsNot Nothing Then
            ' Eerst de recent verrichte wijzigingen uit de database ophalen.
            Await _UnitOfWork.Reservering.RefreshAsync(varReservering)
        End If

        ' Nieuw ophalen van het record.
        Dim gevondenReservering = Await _UnitOfWork.Reservering.
                        IncludeOptimizedByPath("InformationalReservationLines").
                        IncludeOptimizedByPath("UsedPricePart").
                        IncludeOptimizedByPath("PaymentStatusses").
                        IncludeOptimizedByPath("FactuurNummerRecord").
                        IncludeOptimizedByPath("ReserveringNummerRecord").
                        IncludeOptimizedByPath("ReserveringRegel.Acties").
                        IncludeOptimizedByPath("Betaling").
                        IncludeOptimizedByPath("ReserveringReiziger").
                        IncludeOptimizedByPath("Klant.Taal1").
                        Where(Function(r) r.ID = id).Select(Function(r) r).FirstOrDefaultAsync()

        Return gevondenReservering
    End Function

#End Region

    Public Async Function ReadAsync(id As Integer) As Task(Of ReserveringStatus) Implements IReserveringBeheerController.ReadAsync
        ' The check is repeated here so that SetReservering is never called for ID zero.
        If id = 0 Then
            Return Nothing
        End If

        ' When no record matches, SetReservering receives Nothing.
        Dim gevondenReservering = Await GetByIDAsync(id)
        Return SetReservering(gevondenReservering)
    End Function

End Class
End Namespace
