Namespace Controllers
''' <summary>
''' Thrown by the reservation controller's save checks when a reservation is saved without its customer, or invoiced to a customer that is not set; the reservation screen and
''' 032's BuildReservationHandler catch it apart from other failures.
''' </summary>
Public Class KlantNotSetException
    Inherits Exception

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class
End Namespace
