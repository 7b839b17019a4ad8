Namespace Controllers
    ''' <summary>
    ''' A status change the reservation does not allow: invoicing a cancellation, cancelling or
    ''' undoing an invoice, or a reservation already in a collective invoice.
    ''' </summary>
    Public Class AnnuleringException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace
