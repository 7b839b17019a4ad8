' Holds the values of one extra final-settlement line as plain settable properties: accommodation
' name and entity, total, description, provision, and rent including and excluding VAT, with VAT
' percentage and amount.
Imports Garrofen.Data.Models

Namespace Controllers
Public Class EindAfrekeningExtraRegel
    Property Accommodatie As String
    Property Totaal As Decimal
    Property Omschrijving As String
    Property Provisie As Decimal
    Public Property HuurInclusief As Decimal
    Public Property HuurExclusief As Decimal
    Public Property HuurBtwPercentage As Decimal
    Public Property HuurBtw As Decimal
    Public Property Accommodatie1 As Accommodatie
End Class
End Namespace
