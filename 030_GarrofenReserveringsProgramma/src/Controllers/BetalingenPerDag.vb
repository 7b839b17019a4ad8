' Extends BetalingenPerDagReport with a constructor that clears the _teExporterenBetalingen flag
' and then runs Initialize on the new instance.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Dto
Imports DevExpress.XtraPrinting
Imports Garrofen.Shared
Imports Garrofen.Shared.Managers
Imports Garrofen.Shared.Extensions
Imports DevExpress.XtraReports.UI
Imports Garrofen.Shared.Helpers

Namespace Controllers
    Partial Public Class BetalingenPerDag
        Inherits BetalingenPerDagReport

        Public Sub New()
            MyBase.New()
            ' Cleared before Initialize runs, so any read of this flag during initialization finds
            ' it False.
            _teExporterenBetalingen = False
            Me.Initialize()
        End Sub

    End Class

End Namespace
