''' <summary>
''' Reports whether a day exists in a month; any day up to 28 skips the calendar lookup.
''' </summary>
Public NotInheritable Class DateHelper
    Public Shared Function DateExists(ByVal [day] As Integer, ByVal month As Integer, ByVal year As Integer) As Boolean
        Return If([day] <= 28, True, [day] <= Date.DaysInMonth(year, month))
    End Function
End Class
