Namespace Controllers
    ''' <summary>
    ''' Thrown when the Dutch language or country, which the program relies on, would be removed or changed.
    ''' </summary>
    Public Class NederlandDeleteException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace
