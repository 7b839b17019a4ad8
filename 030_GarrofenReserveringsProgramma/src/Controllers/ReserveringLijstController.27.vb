' Fetches one customer's reservation history by resolving a reservation controller from the root
' container and awaiting its per-customer query.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Shared
Imports Unity

Namespace Controllers
Partial Public NotInheritable Class ReserveringLijstController
    Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    Public Shared Async Function GetHistorieLijstReserveringenKlantAsync(klantid As Integer) As Task(Of List(Of Reservering))
        ' Because the result is awaited inside the Using block, the controller is disposed only
        ' after the query finishes.
        Using reserveringController As IReservationController = Container.RootContainer.Resolve(Of IReservationController)()
            Return Await reserveringController.ReservationsForCustomerAsync(klantid)
        End Using
    End Function
End Class
End Namespace
