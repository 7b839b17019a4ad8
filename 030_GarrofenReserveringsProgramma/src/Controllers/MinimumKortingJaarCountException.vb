Namespace Controllers
    ''' <summary>
    ''' Thrown when the last discount year of an accommodation would be removed; one must stay.
    ''' </summary>
    Public Class MinimumKortingJaarCountException
        Inherits Exception
    End Class
End Namespace
