''' <summary>
''' The error the CCV terminal stores as JSON in ReserveringPaymentStatus.PaymentError;
''' frmCcvTerminal shows its message.
''' </summary>
Public Class paymentError
    Public Property message As String
End Class
