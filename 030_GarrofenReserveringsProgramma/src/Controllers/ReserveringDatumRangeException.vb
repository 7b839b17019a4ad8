Namespace Controllers
''' <summary>
''' Thrown by the reservation controller's save checks when a reservation's dates are refused (departure before arrival, or the unit already taken then); the reservation screen and
''' 032's BuildReservationHandler catch it apart from other failures.
''' </summary>
Public Class ReserveringDatumRangeException
    Inherits Exception

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub
End Class
End Namespace
