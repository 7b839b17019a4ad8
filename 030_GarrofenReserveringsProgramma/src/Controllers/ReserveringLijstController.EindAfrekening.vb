Imports Garrofen.Data
Imports Garrofen.Data.Models

Namespace Controllers
    Partial Public Class ReserveringLijstController
        ''' <summary>
        ''' The extra owner lines (AccommodatieEigenaarRegel) on the owner's accommodations dated
        ''' vanaf through totEnMet, oldest first, with Accommodatie1 loaded; as for the bookings in
        ''' AlleFacturenVoorEindAfrekening, lines already settled count only in a year overview.
        ''' </summary>
        Public Shared Function AlleExtraRegelsVoorEindAfrekening(eigenaar As Integer, vanaf As Date, totEnMet As Date, isJaarOverzicht As Boolean) As List(Of AccommodatieEigenaarRegel)
            Dim vanafDag = vanaf.Date, totEnMetDag = totEnMet.Date.AddDays(1)
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
                Return uow.AccommodatieEigenaarRegel.IncludeOptimizedByPath("Accommodatie1").
                    Where(Function(r) If(r.Accommodatie1.Eigenaar = eigenaar, False) AndAlso r.Datum >= vanafDag AndAlso r.Datum < totEnMetDag AndAlso
                              (isJaarOverzicht OrElse r.VerwerktInEindafrekening Is Nothing)).
                    OrderBy(Function(r) r.Datum).ToList()
            End Using
        End Function
    End Class
End Namespace
