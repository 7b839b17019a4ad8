' Reads reservation data for the reservation list through short-lived units of work, plus
' overloads that reuse a caller's unit of work. GetBlockedIds finds accommodations taken during a
' stay period, and the history queries return related, non-deleted reservations newest first.
' Customer history goes through a reservation controller resolved from the Unity container. Notify
' pushes the current observable list to subscribers.
Imports System.Data.Entity
Imports ExactOnline.Client.Models.CostCenters
Imports Garrofen.Data.Models
Imports Garrofen.Dto
Imports Garrofen.Models
Imports Garrofen.Shared
Imports Z.EntityFramework.Plus
Imports Unity
Imports bedrijf = Garrofen.Dto.Bedrijf

Namespace Controllers
Partial Public NotInheritable Class ReserveringLijstController
    Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)


    ''' <summary>
    ''' Returns each accommodation ID with an overlapping reservation whose status is in the
    ''' blocking set, with no duplicates. Note the order: departure date first, then arrival date.
    ''' </summary>
    Public Shared Function GetBlockedIds(vertrekdatum As DateTime, aankomstdatum As DateTime) As List(Of Integer)

        Dim blockedIds As List(Of Integer)
        Dim blocking As Integer() = {0, 1, 2, 16, 7}
        Using uow As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
            ' Two periods overlap when each starts before the other ends. Example: an existing
            ' stay of 10–15 and a request of 15–20 gives 10<20 true but 15<15 false, so the
            ' accommodation stays free and a same-day changeover is allowed.
            blockedIds = (From r In uow.ReserveringenView.FindAll
                          Where r.Aankomstdatum < vertrekdatum _
                                AndAlso aankomstdatum < r.Vertrekdatum _
                                AndAlso r.Accommodatie IsNot Nothing _
                                AndAlso blocking.Contains(r.Status)
                          Select r.Accommodatie.Value).Distinct.ToList
        End Using
        Return blockedIds
    End Function


    ''' <summary>
    ''' Lists non-deleted reservations whose source accommodation is the given ID, newest Datum
    ''' first.
    ''' </summary>
    Public Shared Function GetHistorieLijstAccommodatie(id As Integer) As List(Of Reservering)
        Dim reserveringen As List(Of Reservering)
        Using uow As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
            reserveringen = (From r In uow.Reservering.FindAll
                             Where r.BronAccommodatieID = id _
                                   And r.IsDeleted Is Nothing _
                             Select r
                             Order By r.Datum Descending).ToList
        End Using

        Return reserveringen
    End Function

    ''' <summary>
    ''' Uses the caller's unit of work and leaves its lifetime to the caller. Returns the IDs of
    ''' non-deleted reservations derived from the given reservation whose status is in the
    ''' single-code set.
    ''' </summary>
    Public Shared Function GetBijbehorendeFactuurIds(reserveringId As Integer, unitOfWork As Data.Interfaces.IUnitOfWork) As List(Of Integer)
        Dim ids As Integer()
        ids = {10}
        Dim bijbehorendeReserveringen = (From r In unitOfWork.Reservering.FindAll
                         Where r.BronReserveringID = reserveringId _
                               AndAlso r.IsDeleted Is Nothing _
                               AndAlso ids.Contains(r.Status)
                         Select r.ID).ToList
        Return bijbehorendeReserveringen
    End Function


    ''' <summary>
    ''' Works on the grouped view rather than Reservering entities. Rows with a null source
    ''' reservation are excluded before Value is read.
    ''' </summary>
    Public Shared Function GetHistorieLijstReserveringenForView(id As Integer) As List(Of ReserveringenGroupedView)
        Dim reserveringen As List(Of ReserveringenGroupedView)
        Using uow As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
            reserveringen = (From r In uow.ReserveringenGroupedView.FindAll
                             Where r.Bronreserveringid IsNot Nothing _
                                   AndAlso r.Bronreserveringid.Value = id
                             Select r
                             Order By r.Datum Descending).ToList
        End Using


        Return reserveringen
    End Function


    ''' <summary>
    ''' Opens and disposes its own unit of work. The related rows, payments, travellers and customer
    ''' language and country data are eager-loaded so callers can reach them on the returned list.
    ''' </summary>
    Public Shared Function GetHistorieLijstReserveringen(id As Integer) As List(Of Reservering)
        Dim reserveringen As List(Of Reservering)
        Using uow As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
            reserveringen = (From r In uow.Reservering.IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1").IncludeOptimizedByPath("ReserveringRegel.Accommodatie1").IncludeOptimizedByPath("ReserveringRegel.Actie").IncludeOptimizedByPath("Betaling").IncludeOptimizedByPath("ReserveringReiziger").IncludeOptimizedByPath("Klant.Taal1").IncludeOptimizedByPath("FactuurKlant.Taal1").IncludeOptimizedByPath("Klant.Land1").IncludeOptimizedByPath("FactuurKlant.Land1")
                             Where r.BronReserveringID = id _
                                   And r.IsDeleted Is Nothing
                             Select r
                             Order By r.Datum Descending).ToList
        End Using

        Return reserveringen
    End Function

    ''' <summary>
    ''' Same query and includes as the overload above, but it runs on the caller's unit of work and
    ''' does not dispose it.
    ''' </summary>
    Public Shared Function GetHistorieLijstReserveringen(id As Integer, unitOfWork As Data.Interfaces.IUnitOfWork) As List(Of Reservering)
        Dim reserveringen As List(Of Reservering)

        reserveringen = (From r In unitOfWork.Reservering.IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1").IncludeOptimizedByPath("ReserveringRegel.Accommodatie1").IncludeOptimizedByPath("ReserveringRegel.Actie").IncludeOptimizedByPath("Betaling").IncludeOptimizedByPath("ReserveringReiziger").IncludeOptimizedByPath("Klant.Taal1").IncludeOptimizedByPath("FactuurKlant.Taal1").IncludeOptimizedByPath("Klant.Land1").IncludeOptimizedByPath("FactuurKlant.Land1")
                         Where r.BronReserveringID = id _
                               And r.IsDeleted Is Nothing
                         Select r
                         Order By r.Datum Descending).ToList


        Return reserveringen
    End Function

    Public Shared Function GetHistorieLijstReserveringenKlant(klantid As Integer) As List(Of Reservering)
        Dim reserveringen As List(Of Reservering)
        ' The resolved controller is disposed when the Using block ends, so the list is taken
        ' before that happens.
        Using IReservationController As Business.Interfaces.IReservationController = Container.RootContainer.Resolve(Of Business.Interfaces.IReservationController)()
            reserveringen = IReservationController.ReservationsForCustomer(klantid)
        End Using
        Return reserveringen
    End Function


    ''' <summary>
    ''' Re-sends the current observable object with a no-CRUD update argument tagged "Notify()", so
    ''' views refresh without a data change.
    ''' </summary>
    Public Overloads Sub Notify()
        Me.Notify(Me.GetObservableObject, New ViewUpdateArgs(False, CrudActie.None, "Notify()", ""))
    End Sub


End Class
End Namespace
