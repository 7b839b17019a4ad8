''' <summary>
''' Plain data holder with no logic: two identifying strings, three Boolean status flags, a message,
''' IBAN and BIC strings, a Decimal amount and a description.
''' </summary>
Public Class EindafrekeningResult
    Public Property EigenaarNummer As String
    Public Property Eigenaar As String
    Public Property Email As Boolean
    Public Property Afgedrukt As Boolean
    Public Property Mislukt As Boolean
    Public Property Message As String
    Public Property Iban As String
    Public Property Bic As String
    Public Property Bedrag As Decimal
    Public Property Beschrijving As String


End Class
