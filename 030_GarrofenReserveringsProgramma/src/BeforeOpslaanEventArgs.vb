''' <summary>
''' Holds a Message text and a Cancel flag that starts as False.
''' </summary>
Public Class BeforeOpslaanEventArgs

    Public Property Message As String
    Public Property Cancel As Boolean = False

End Class
