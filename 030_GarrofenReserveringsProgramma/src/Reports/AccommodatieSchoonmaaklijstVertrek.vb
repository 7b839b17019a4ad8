' SchoonmaakReport variant that sets the inherited _opAankomstdatum flag to False before calling
' Initialize.
Namespace Reports
Public Class AccommodatieSchoonmaaklijstVertrek
    Inherits SchoonmaakReport

    Public Sub New()
        Me._opAankomstdatum = False
        Initialize()
    End Sub
End Class
End Namespace
