' Holds one rate plan's price and closed flag for a single date, and shows the price with two
' decimals.
Namespace Controllers
    Public Class RateplanAvailability
        Public Property Rateplan As Data.Models.Rateplan
        Public Property Datum As Date
        Public Property Closed As Boolean
        Public Property Price As Decimal

        Public Overrides Function ToString() As String
            Return Price.ToString("###,###,###.00")
        End Function
    End Class
End Namespace
