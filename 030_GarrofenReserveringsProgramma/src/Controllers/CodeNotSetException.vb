Namespace Controllers
    ''' <summary>
    ''' Thrown when a cost type is saved without a code.
    ''' </summary>
    Public Class CodeNotSetException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace
