' Builds the rows of a payments report, one row for each payment of each reservation that has at
' least one payment in a given date and reservation-number range. A database join first selects
' the matching reservations together with all their payments. An in-memory pass then filters those
' payments again, because the loaded collections also contain payments that did not match the
' join. Payment method names come from BetaalwijzeLijstController.
Imports System.Data.Entity
Imports System.Linq.Expressions
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data
Imports Garrofen.Data.Models
Imports Garrofen.Gateways.Interfaces
Imports Garrofen.Interfaces.Models
Imports Garrofen.Models.Interfaces
Imports ConnectedWcfServices.BookzoeServices
Imports DevExpress.Data.Filtering
Imports DevExpress.XtraEditors
Imports Z.EntityFramework.Extensions
Imports Z.EntityFramework.Plus

Namespace Controllers
Partial Public NotInheritable Class ReserveringLijstController
    Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

#Region "Reports"
    ''' <summary>
    ''' Both date bounds count whole days and are inclusive. wijze lists the accepted values of Via.
    ''' ookImports adds payments that already have a Journaalpost. alleenTeExporteren overrides the
    ''' other payment filters during the in-memory pass.
    ''' </summary>
    Public Shared Function GetBetalingenReserveringen(vanaf As Date, totEnMet As Date, nrVanaf As Integer, nrTotEnMet As Integer, wijze As Integer(), ookImports As Boolean, alleenTeExporteren As Boolean) As List(Of BetalingenReportPlaceholder)
        Dim reserveringen As List(Of Reservering)
        Using db As New UnitOfWork(DatabaseController.ConnectionStringEF)
            Dim qry As IQueryable(Of Reservering)
            ' The same join is used in each branch. Only the payment condition changes, so that an
            ' empty wijze array never becomes an always-false Contains test.
            If wijze.Length > 0 And ookImports Then
                qry = From r In db.Reservering.FindAll
                      Join b In db.Betaling.FindAll On r.ID Equals b.BetalingVanReservering
                      Where r.IsDeleted = Nothing And DbFunctions.TruncateTime(b.Datum) >= vanaf.Date And DbFunctions.TruncateTime(b.Datum) <= totEnMet.Date And
                          r.Reserveringnummer >= nrVanaf And r.Reserveringnummer <= nrTotEnMet And (b.Journaalpost.HasValue Or wijze.Contains(b.Via))
                      Select r
                      Order By r.Reserveringnummer
            ElseIf ookImports Then
                qry = From r In db.Reservering.FindAll
                      Join b In db.Betaling.FindAll On r.ID Equals b.BetalingVanReservering
                      Where r.IsDeleted = Nothing And DbFunctions.TruncateTime(b.Datum) >= vanaf.Date And DbFunctions.TruncateTime(b.Datum) <= totEnMet.Date And
                          r.Reserveringnummer >= nrVanaf And r.Reserveringnummer <= nrTotEnMet And b.Journaalpost.HasValue
                      Select r
                      Order By r.Reserveringnummer
            ElseIf wijze.Length > 0 Then
                qry = From r In db.Reservering.FindAll
                      Join b In db.Betaling.FindAll On r.ID Equals b.BetalingVanReservering
                      Where r.IsDeleted = Nothing And DbFunctions.TruncateTime(b.Datum) >= vanaf.Date And DbFunctions.TruncateTime(b.Datum) <= totEnMet.Date And
                          r.Reserveringnummer >= nrVanaf And r.Reserveringnummer <= nrTotEnMet And wijze.Contains(b.Via)
                      Select r
                      Order By r.Reserveringnummer
            Else
                ' With no methods and no imports, nothing can match, so the result is an empty
                ' list.
                qry = New List(Of Reservering)().AsQueryable
            End If
            ' This loads every payment of each selected reservation, not only the joined ones.
            reserveringen = qry.IncludeOptimizedByPath("Betaling").ToList
        End Using
        Dim res As New List(Of BetalingenReportPlaceholder)
        For Each oRes In reserveringen
            ' The join returns a reservation once per matching payment. Checking res for an
            ' existing ReserveringId keeps the rows of one reservation from being added several
            ' times.
            If (Not res.Exists(Function(x) x.ReserveringId = oRes.ID)) Then
                For Each oBetaling In oRes.Betaling
                    Dim oWijze = BetaalwijzeLijstController.InstanceGet.GetById(oBetaling.Via)
                    Dim naam As String = String.Empty
                    If oWijze IsNot Nothing Then
                        naam = oWijze.Naam
                    ElseIf oBetaling.Via < 0 Then
                        naam = "Import"
                    End If
                    If alleenTeExporteren Then
                        ' In export mode, only payments are kept whose method has a
                        ' Grootboekrekening and that have no Journaalpost yet.
                        If oWijze Is Nothing OrElse Not oWijze.Grootboekrekening.HasValue OrElse oBetaling.Journaalpost.HasValue Then Continue For
                    Else
                        If Not ookImports AndAlso oBetaling.Journaalpost.HasValue AndAlso oBetaling.Via < 0 Then Continue For
                        ' Payments with a negative Via skip the wijze check, so imports can pass
                        ' even when wijze is empty.
                        If oBetaling.Via >= 0 AndAlso Not wijze.Contains(oBetaling.Via) Then Continue For
                        If oBetaling.Datum.Date < vanaf Then Continue For
                        If oBetaling.Datum.Date > totEnMet.Date Then Continue For
                    End If
                    ' Each payment that passes the filters gives one row, which carries both the
                    ' reservation totals and the payment details.
                    res.Add(New BetalingenReportPlaceholder(oRes.Reserveringnummer, oRes.Factuurnummer, oRes.Factuurdatum, oRes.Aankomstdatum, oRes.Vertrekdatum, oRes.TotaalInclusiefBtw.GetValueOrDefault, oBetaling.Datum, naam, oBetaling.Bedrag, oBetaling.Referentie, New ReserveringPlaceholder(oRes, True)))
                Next
            End If
        Next
        Return res
    End Function
#End Region

End Class
End Namespace
