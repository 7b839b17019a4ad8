' Sets up the base payments report with the export flag off, before Initialize runs.
Namespace Controllers
Public Class BetalingenAlle
    Inherits AlleBetalingenReport

    Public Sub New()
        MyBase.New
        _teExporterenBetalingen = False
        Initialize
    End Sub
End Class
End Namespace
