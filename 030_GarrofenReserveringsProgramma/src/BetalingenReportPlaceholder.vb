''' <summary>
''' One payment of a reservation, as ReserveringLijstController.GetBetalingenReserveringen lists
''' them: the reservation's numbers, dates and total, then the payment's date, method, amount and
''' reference. ReserveringId is the ID of the reservation placeholder.
''' </summary>
Public Class BetalingenReportPlaceholder
    Public Sub New(reserveringsnummer As Integer?, factuurnummer As Integer?, factuurdatum As Date?, aankomstdatum As Date, vertrekdatum As Date,
                   totaalInclusiefBtw As Decimal, betalingsdatum As Date, betaalwijze As String, bedrag As Decimal, referentie As String,
                   reservering As Controllers.ReserveringPlaceholder)
        Me.Reserveringsnummer = reserveringsnummer
        Me.Factuurnummer = factuurnummer
        Me.Factuurdatum = factuurdatum
        Me.Aankomstdatum = aankomstdatum
        Me.Vertrekdatum = vertrekdatum
        Me.TotaalInclusiefBtw = totaalInclusiefBtw
        Me.Betalingsdatum = betalingsdatum
        Me.Betaalwijze = betaalwijze
        Me.Bedrag = bedrag
        Me.Referentie = referentie
        Me.Reservering = reservering
        ReserveringId = CInt(reservering.Id)
    End Sub

    Public ReadOnly Property ReserveringId As Integer
    Public Property Reserveringsnummer As Integer?
    Public Property Factuurnummer As Integer?
    Public Property Factuurdatum As Date?
    Public Property Aankomstdatum As Date
    Public Property Vertrekdatum As Date
    Public Property TotaalInclusiefBtw As Decimal
    Public Property Betalingsdatum As Date
    Public Property Betaalwijze As String
    Public Property Bedrag As Decimal
    Public Property Referentie As String
    Public Property Reservering As Controllers.ReserveringPlaceholder
End Class
