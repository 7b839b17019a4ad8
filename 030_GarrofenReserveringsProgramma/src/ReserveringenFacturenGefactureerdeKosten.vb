''' <summary>
''' Invoiced costs per cost; only the report type differs from its base.
''' </summary>
Public Class ReserveringenFacturenGefactureerdeKosten
    Inherits KostenReportKassa

    Public Sub New()
        _reportType = KostenReportType.PerCost
        Initialize()
    End Sub
End Class
