Imports Garrofen.Data.Models

''' <summary>
''' Sample reservation for the layout editor's preview reports: a confirmed two-adult stay of a week
''' from today, not stored.
''' </summary>
Public Class VoorbeeldReservering
    Inherits Reservering

    Public Sub New()
        Reserveringnummer = 1
        Status = ReserveringStatus.Bevestigd
        Datum = Date.Today
        Bevestigingdatum = Date.Today
        Aankomstdatum = Date.Today.AddDays(7)
        Vertrekdatum = Aankomstdatum.AddDays(7)
        Volwassen = 2
        Memo = "Voorbeeldreservering"
    End Sub
End Class
