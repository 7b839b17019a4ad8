' SchoonmaakReport variant that sets the inherited _opAankomstdatum flag to True before calling
' Initialize.
Namespace Reports
Public Class AccommodatieSchoonmaaklijstAankomst
    Inherits SchoonmaakReport

    Public Sub New()
        Me._opAankomstdatum = True
        Initialize()
    End Sub
End Class
End Namespace
