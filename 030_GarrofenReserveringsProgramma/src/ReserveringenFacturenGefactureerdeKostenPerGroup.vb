''' <summary>
''' Invoiced costs per cost group; only the report type differs from its base.
''' </summary>
Public Class ReserveringenFacturenGefactureerdeKostenPerGroup
    Inherits KostenReportKassa

    Public Sub New()
        _reportType = KostenReportType.PerGroup
        Initialize()
    End Sub
End Class
