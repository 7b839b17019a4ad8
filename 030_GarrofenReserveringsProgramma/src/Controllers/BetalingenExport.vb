' Sets up the base payments report with the export flag on, before Initialize runs.
Namespace Controllers
Public Class BetalingenExport
    Inherits AlleBetalingenReport

    Public Sub New()
        MyBase.New
        _teExporterenBetalingen = True
        Initialize
    End Sub
End Class
End Namespace
