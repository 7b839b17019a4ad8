''' <summary>
''' Three cost report layouts, numbered 0 to 2 in declaration order.
''' </summary>
Public Enum KostenReportType
	PerCost
    PerGroup
    CashRegister
End Enum
