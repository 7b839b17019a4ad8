' Describes one stay with arrival and departure dates, customer and accommodation text and its
' ReserveringPlaceholder, and derives the number of nights.
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers

Namespace Controllers
    Public Class EigenGebruikItem
        Public Property Aankomstdatum As Date
        Public Property Vertrekdatum As Date
        Public Property Klantnaam As String
        Public Property KlantCode As String
        Public Property AccommodatieOmschrijving As String
        Public Property Accommodatie As String
        Public Property Reservering As ReserveringPlaceholder


        Public ReadOnly Property AantalNachten As Integer
            Get
                ' Counts calendar days between the two dates and ignores the time of day. Day 10
                ' at 23:00 to day 12 at 08:00 gives 2, and a departure before arrival gives a
                ' negative count.
                Return DateDiff(DateInterval.Day, Aankomstdatum.Date(), Vertrekdatum.Date())
            End Get
        End Property
    End Class
End Namespace
