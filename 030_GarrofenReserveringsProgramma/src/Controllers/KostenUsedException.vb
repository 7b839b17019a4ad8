Namespace Controllers
    ''' <summary>
    ''' Thrown when a cost type cannot be deleted because reservations still use it.
    ''' </summary>
    Public Class KostenUsedException
        Inherits Exception
    End Class
End Namespace
