' Builds lists of reservations for the reservation-list screens, and reads a reservation's online
' payment records. Each query opens its own UnitOfWork and returns a materialized list before the
' Using block disposes it. The payment filters reuse ReserveringenOpenstaand for the number and
' arrival ranges, then filter the loaded rows in memory against the current time.
Imports System.Data.Entity
Imports System.Linq.Expressions
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Models
Imports Garrofen.Models.Interfaces
Imports Garrofen.Shared
Imports Newtonsoft.Json
Imports Z.EntityFramework.Plus

Namespace Controllers
    Partial Public NotInheritable Class ReserveringLijstController
        Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

        Public Function GetOnlinePayments(Id As Integer) As List(Of ReserveringPaymentStatus)
            Using uw = New UnitOfWork(DatabaseController.ConnectionStringEF, 300)
                ' AsNoTracking loads the rows without change tracking, so edits to them are not
                ' saved through this unit of work. ToList runs the query before the context is
                ' disposed.
                Return uw.ReserveringPaymentStatus.AsNoTracking.Where(Function(r) r.ReservationId = Id).ToList
            End Using
        End Function
#Region "Lijst Filters"

        Public Shared Function ReserveringenNietGefactureerd(vanafNr As Integer, totNr As Integer, aankomstVanaf As Date, aankomstTotEnMet As Date) As List(Of Reservering)
            Using uw = New UnitOfWork(DatabaseController.ConnectionStringEF)
                ' Both arrival bounds are inclusive whole days because each side is truncated to
                ' its date. For example, with aankomstTotEnMet at 5 March 14:00, an arrival at 5
                ' March 18:00 becomes 5 March on both sides and is included.
                Return uw.Reservering.IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1.ExtraKostenLand").IncludeOptimizedByPath("ReserveringReiziger").Where(Function(r) r.IsDeleted Is Nothing And r.Factuurnummer Is Nothing And r.VerzamelFactuurID Is Nothing And r.Reserveringnummer >= vanafNr And r.Reserveringnummer <= totNr And DbFunctions.TruncateTime(r.Aankomstdatum) >= aankomstVanaf.Date And DbFunctions.TruncateTime(r.Aankomstdatum) <= aankomstTotEnMet.Date).
                    Select(Function(r) r).OrderBy(Function(r) r.Aankomstdatum).ToList
            End Using
        End Function

#Region "Betalingen"

        Public Shared Function ReserveringenVerstrekenBetalingsTermijn(vanafNr As Integer, totNr As Integer, aankomstVanaf As Date, aankomstTotEnMet As Date) As List(Of Reservering)
            Dim reserveringen = ReserveringenOpenstaand(vanafNr, totNr, aankomstVanaf, aankomstTotEnMet)

            Dim aanbetalingbedrag = DirectCast(InstellingenBeheerController.InstanceGet().GetObservableObject, InstellingBase).Aanbetalingspercentage.GetValueOrDefault

            ' A reservation is kept only when both conditions hold. For example, Aanbetalingbedrag
            ' 200, Betaald 150 and a deposit date of yesterday is kept, but the same reservation
            ' with Betaald 200 is dropped.
            Return reserveringen.Where(Function(r) (r.Betaald < r.Aanbetalingbedrag) And (r.Aanbetalingsdatum < Date.Now)).ToList
        End Function

        Public Shared Function ReserveringenVerstrekenRestBetalingsTermijn(vanafNr As Integer, totNr As Integer, aankomstVanaf As Date, aankomstTotEnMet As Date) As List(Of Reservering)
            Dim reserveringen = ReserveringenOpenstaand(vanafNr, totNr, aankomstVanaf, aankomstTotEnMet)

            Dim aanbetalingbedrag = DirectCast(InstellingenBeheerController.InstanceGet().GetObservableObject, InstellingBase).Aanbetalingspercentage.GetValueOrDefault

            ' Only the remaining-payment date is checked here, and the amount already paid is not
            ' considered.
            Return reserveringen.Where(Function(r) r.Betaaldatum < Date.Now).ToList
        End Function

        Public Shared Function ReserveringenMetAlleenAanbetaling(vanafNr As Integer, totNr As Integer, aankomstVanaf As Date, aankomstTotEnMet As Date) As List(Of Reservering)
            Using uw = New UnitOfWork(DatabaseController.ConnectionStringEF)
                Dim uitgevoegdIDs = uw.ReserveringenMetAlleenAanbetaling.FindAll.Where(Function(r) r.Reserveringnummer >= vanafNr And r.Reserveringnummer <= totNr And DbFunctions.TruncateTime(r.Aankomstdatum) >= aankomstVanaf And DbFunctions.TruncateTime(r.Aankomstdatum) <= aankomstTotEnMet).Select(Function(r) r.ID)
                ' The ID selection from the previous line restricts this query. Deleted
                ' reservations and those whose paid amount equals the total including VAT are
                ' excluded, and the rest are ordered by arrival date.
                Return uw.Reservering.FindAll.Where(Function(r) r.IsDeleted Is Nothing And uitgevoegdIDs.Contains(r.ID) And r.TotaalInclusiefBtw <> r.Betaald).OrderBy(Function(r) r.Aankomstdatum).Select(Function(r) r).ToList
            End Using
        End Function
#End Region

#End Region

    End Class
End Namespace
