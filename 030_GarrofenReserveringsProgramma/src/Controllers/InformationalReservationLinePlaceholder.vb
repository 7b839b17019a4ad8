' Holds one reservation line for display: description, quantity, nights, unit price, discount,
' price including tax, line number, automatic-line flag, date and line kind. Only the unit price
' does any work; every other property just stores what is assigned.
Imports Garrofen.Data.Models

Namespace Controllers
    Public Class InformationalReservationLinePlaceholder
        Public Property ID As Integer
        Public Property Extrakosten As KostenPlaceholder
        Public Property Omschrijving As String
        Public Property Aantal As Decimal?
        Public Property AantalNachten As Decimal?

        Public Property EenheidPrijs As Decimal?
            Get
                Return _eenheidPrijs
            End Get
            Set(value As Decimal?)
                ' A null price is stored unchanged. Any other value is rounded to two decimals
                ' with Decimal.Round's default banker's rounding, so 12.345 is stored as 12.34 and
                ' 12.355 as 12.36.
                If value Is Nothing OrElse value.HasValue = False Then
                    _eenheidPrijs = value
                Else
                    _eenheidPrijs = Decimal.Round(value.Value, 2)
                End If
            End Set
        End Property
        Private _eenheidPrijs As Decimal?
        Public Property Korting As Decimal?
        Public Property PrijsInclusief As Decimal
        Public Property Regelnummer As Integer
        Public Property Autoregel As Boolean
        Public Property Datum As Date?
        Public Property RegelSoort As RegelSoort
    End Class
End Namespace
