Namespace Controllers
    ''' <summary>
    ''' Thrown when a new accommodation would exceed the number the licence allows.
    ''' </summary>
    Public Class MaxAantalAccommodatiesOverschreden
        Inherits Exception
    End Class
End Namespace
