Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers

''' <summary>
''' The invoiced extra costs per cost (KostenReportType.PerCost) or per cost group (PerGroup) over
''' a period: the same lists and parameters as KostenReportKassa builds for those types.
''' </summary>
Public Class KostenReport
    Inherits KostenReportKassa

    Public Sub New(reportController As IReportController, reserveringlijstPlaceholderHelper As IReserveringlijstPlaceholderHelper, extraKostenController As IExtraKostenController, reportType As KostenReportType)
        MyBase.New(reportController, reserveringlijstPlaceholderHelper, extraKostenController, reportType)
    End Sub
End Class
