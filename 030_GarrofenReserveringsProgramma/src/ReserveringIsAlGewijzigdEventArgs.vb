''' <summary>
''' Event data with a Cancel flag that starts as True unless a handler sets it to False.
''' </summary>
Public Class ReserveringIsAlGewijzigdEventArgs

    Inherits EventArgs
    Private _Cancel As Boolean = True

    Property Cancel As Boolean
        Get
            Return _Cancel
        End Get
        Set(ByVal value As Boolean)
            _Cancel = value
        End Set
    End Property

End Class
