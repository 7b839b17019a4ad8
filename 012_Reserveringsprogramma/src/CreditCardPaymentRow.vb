''' <summary>
''' Plain data holder with no logic of its own: it groups Reserveringnummer, the two dates, the
''' amount fields, the credit card name and balance, RowHandle, Progress and Status per row, and
''' every property keeps its type's default until a caller sets it.
''' </summary>
Public Class CreditCardPaymentRow
    Public Property Reserveringnummer As Integer
    Public Property VertrekdatumDate As Date
    Public Property AankomstdatumDate As Date
    Public Property Openstaand As Decimal
    Public Property ChargeAmount As Decimal
    Public Property BetaaldAlleAccommodaties As Decimal
    Public Property TotaalInclusiefBtwAlleAccommodaties As Decimal
    Public Property CreditCardName As String
    Public Property CreditCardBalance As Decimal
    Public Property RowHandle As Integer
    Public Property Progress As Integer
    Public Property Status As String
    Public Property ReserveringLijstItem As ReserveringLijstItem
    Public Property ExternReserveringnummer As String
End Class
