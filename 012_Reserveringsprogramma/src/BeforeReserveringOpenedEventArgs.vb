' Event data pairing a grouped reservation view with a Cancel flag that handlers may set.
Imports Garrofen.Data.Models

Public Class BeforeReserveringOpenedEventArgs
    Inherits EventArgs


    Public Property Reservering As ReserveringenGroupedView

    Public Property Cancel As Boolean

    Sub New(reservering As ReserveringenGroupedView)
        Me.Reservering = reservering
    End Sub
End Class
