''' <summary>
''' Cost report whose constructor fixes the report type to CashRegister, then calls Initialize.
''' </summary>
Public Class GeboektVanuitKassa
    Inherits KostenReportKassa


    Public Sub New()
        _reportType = KostenReportType.CashRegister
        Initialize()
    End Sub

End Class
