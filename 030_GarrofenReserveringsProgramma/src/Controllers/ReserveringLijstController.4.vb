' Loads the undeleted reservations with one of the listed status codes, at least one line on any
' of the given accommodations, and an arrival date inside the inclusive date window, then fills in
' their lines using the same unit of work.
Imports System.Data.Entity

Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Models
Imports Garrofen.ReserveringsProgramma.DatabaseController

Namespace Controllers
Partial Public NotInheritable Class ReserveringLijstController
    Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    Private Function GetReserveringenInGroup(vanaf As Date, totEnMet As Date, ids As Integer()) As List(Of Reservering)
        Dim dtos As List(Of Reservering)

        Using uow = New UnitOfWork(DatabaseController.ConnectionStringEF)

            Dim statussen = {0, 1, 2, 16, 7}

            ' TruncateTime drops the time part, so an arrival at 23:00 on totEnMet still matches;
            ' the join can repeat an ID when several lines match.
            Dim reserveringsIds = From r In uow.Reservering.FindAll()
                                  Join rr In uow.ReserveringRegel.FindAll() On r.ID Equals rr.Reservering
                                  Where r.IsDeleted Is Nothing And statussen.Contains(r.Status) And
                                      ids.Contains(rr.Accommodatie.Value) And
                                      DbFunctions.TruncateTime(r.Aankomstdatum) >= vanaf.Date And
                                      DbFunctions.TruncateTime(r.Aankomstdatum) <= totEnMet.Date
                                  Select r.ID

            Dim query = uow.Reservering
            ' The ID query is still deferred, so it becomes a subquery here and each reservation
            ' is loaded once, untracked.
            Dim reserveringen = (From r In query.AsNoTracking() Where reserveringsIds.Contains(r.ID)).ToList()
            dtos = FillReserveringRegel(reserveringen, uow)

        End Using

        Return dtos

    End Function


End Class
End Namespace
