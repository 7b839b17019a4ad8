' Message-only exception that DatabaseController throws when a database upgrade fails.
Namespace Controllers
Public Class DatabaseException
    Inherits Exception

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub
End Class
End Namespace
