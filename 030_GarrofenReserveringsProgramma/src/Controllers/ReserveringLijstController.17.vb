' Three shared queries load invoice-type reservations from the database, each in its own
' short-lived unit of work. Every query filters out soft-deleted rows, sorts by invoice date and
' turns the result into a list before the unit of work is disposed. Related rows are loaded
' eagerly with IncludeOptimizedByPath, so callers get complete objects after the context is gone.
' The first query picks reservations that need a bookkeeping export, the second picks the parts of
' one collective invoice, and the third picks a range of invoice numbers for matching payments.
Imports Garrofen.Data
Imports Garrofen.Models
Imports Garrofen.Shared
Imports DevExpress.XtraCharts.Designer
Imports Z.EntityFramework.Extensions
Imports Z.EntityFramework.Plus
Imports Garrofen.Models.Constanten
Imports Garrofen.Models.Interfaces
Imports Garrofen.Data.Models
Imports DevExpress.Office.Drawing
Imports System.IO.File
Imports DevExpress.Data.Helpers
Imports Garrofen.Shared.CodeCounter
Imports DevExpress.XtraCharts.Native
Imports Unity
Imports Garrofen.Business
Imports Garrofen.Data.Interfaces
Imports Garrofen.Business.Interfaces
Imports Garrofen.Shared.Services
Imports DevExpress.Utils.Extensions
Imports Newtonsoft.Json


Namespace Controllers

    Partial Public NotInheritable Class ReserveringLijstController
        Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)


        Public Shared Function AlleFacturenEnAnnuleringen(gewijzigdSinds As DateTime, factuurdatumHogerDan As Nullable(Of DateTime)) As List(Of Reservering)
            Using uow As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
                ' The stored invoice and cancellation statuses: those whose payments
                ' SnelStartController exports, and the credit note its invoice export offsets.
                Dim benodigdeStatussen As Integer() = New Integer() {ReserveringStatus.Factuur, ReserveringStatus.Annulering, ReserveringStatus.GeannuleerdeFactuur, ReserveringStatus.AanvullendeFactuur, ReserveringStatus.EindAfrekening, ReserveringStatus.Creditering, ReserveringStatus.GecrediteerdeFactuur, ReserveringStatus.VerzamelFactuur, ReserveringStatus.CreditVerzamelFactuur}

                ' VB evaluates And/AndAlso before Or, so the last group accepts a reservation in
                ' three cases. The first is when it has no journal entry yet. The second is when
                ' it changed on or after gewijzigdSinds and was never exported. The third is when
                ' it changed on or after its own last export. For example, a row exported on the
                ' 1st and edited on the 3rd passes, whatever gewijzigdSinds is.
                Dim q = uow.Reservering _
                    .IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1") _
                     .IncludeOptimizedByPath("ReserveringRegel.Accommodatie1") _
                    .IncludeOptimizedByPath("ReserveringRegel.Actie") _
                    .IncludeOptimizedByPath("ReserveringRegel.BtwPercentage") _
                    .IncludeOptimizedByPath("Betaling") _
                    .IncludeOptimizedByPath("ReserveringReiziger") _
                    .IncludeOptimizedByPath("Klant.Taal1") _
                    .IncludeOptimizedByPath("FactuurKlant.Taal1") _
                    .IncludeOptimizedByPath("Klant.Land1") _
                    .IncludeOptimizedByPath("FactuurKlant.Land1") _
                    .Where(Function(r) benodigdeStatussen.Contains(r.Status) And r.IsDeleted Is Nothing And (r.JournaalpostId Is Nothing Or r.DatumtijdLaatstGewijzigd >= gewijzigdSinds AndAlso r.LastExportBookkeeping Is Nothing Or r.LastExportBookkeeping IsNot Nothing AndAlso r.DatumtijdLaatstGewijzigd >= r.LastExportBookkeeping)) _
                    .OrderBy(Function(r) r.Factuurdatum) _
                    .Select(Function(r) r)

                ' This optional filter is added after OrderBy and still becomes part of the same
                ' SQL query. The comparison is strict, so an invoice dated exactly
                ' factuurdatumHogerDan is left out.
                If factuurdatumHogerDan IsNot Nothing Then
                    q = q.Where(Function(r) r.Factuurdatum > factuurdatumHogerDan)
                End If

                ' The query runs here, inside the Using block, because the unit of work is
                ' disposed right after.
                Return q.ToList()
            End Using
        End Function

        ''' <summary>
        ''' Returns every non-deleted reservation linked to the given collective invoice id, with
        ''' the same related data as the export query. It returns an empty list when none are
        ''' linked.
        ''' </summary>
        Public Shared Function Deelfacturen(verzamelFactuurId As Integer) As List(Of Reservering)
            Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)

                Return uow.Reservering _
                     .IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1") _
                     .IncludeOptimizedByPath("ReserveringRegel.Accommodatie1") _
                    .IncludeOptimizedByPath("ReserveringRegel.Actie") _
                    .IncludeOptimizedByPath("ReserveringRegel.BtwPercentage") _
                    .IncludeOptimizedByPath("Betaling") _
                    .IncludeOptimizedByPath("ReserveringReiziger") _
                    .IncludeOptimizedByPath("Klant.Taal1") _
                    .IncludeOptimizedByPath("FactuurKlant.Taal1") _
                    .IncludeOptimizedByPath("Klant.Land1") _
                    .IncludeOptimizedByPath("FactuurKlant.Land1") _
                    .Where(Function(r) r.VerzamelFactuurID = verzamelFactuurId And r.IsDeleted Is Nothing) _
                    .OrderBy(Function(r) r.Factuurdatum) _
                    .Select(Function(r) r).ToList()

            End Using
        End Function

        Public Shared Function AlleFacturenEnAnnuleringenVoorImportBetalingen(vanafNr As Integer, totNr As Integer) As List(Of Reservering)
            Using uow As New Data.UnitOfWork(DatabaseController.ConnectionStringEF)
                ' This cutoff is read once from local time, time of day included, and is passed
                ' into the query as a fixed value.
                Dim ruimeDatumLaatEersteVertrekdatum As DateTime = DateTime.Now.AddDays(-10)
                ' These are the same statuses as in AlleFacturenEnAnnuleringen.
                Dim benodigdeStatussen As Integer() = New Integer() {ReserveringStatus.Factuur, ReserveringStatus.Annulering, ReserveringStatus.GeannuleerdeFactuur, ReserveringStatus.AanvullendeFactuur, ReserveringStatus.EindAfrekening, ReserveringStatus.Creditering, ReserveringStatus.GecrediteerdeFactuur, ReserveringStatus.VerzamelFactuur, ReserveringStatus.CreditVerzamelFactuur}

                ' This loads only payments and both customers, which is enough for matching
                ' payments. Both ends of the number range are included, and a range with vanafNr
                ' greater than totNr gives an empty list. Rows whose departure is before the
                ' cutoff and whose total equals the paid amount are skipped. For example, a
                ' departure 15 days ago with 500 due and 500 paid is skipped, but 450 paid is
                ' kept.
                Dim q = uow.Reservering _
                                        .IncludeOptimizedByPath("Betaling") _
                                        .IncludeOptimizedByPath("Klant") _
                                        .IncludeOptimizedByPath("FactuurKlant") _
                                        .Where(Function(r) benodigdeStatussen.Contains(r.Status) And r.IsDeleted Is Nothing And r.Factuurnummer >= vanafNr And r.Factuurnummer <= totNr And r.Factuurnummer IsNot Nothing And Not (r.Vertrekdatum < ruimeDatumLaatEersteVertrekdatum And r.TotaalInclusiefBtw = r.Betaald)) _
                                        .OrderBy(Function(r) r.Factuurdatum) _
                                        .Select(Function(r) r)

                Return q.ToList
            End Using
        End Function
    End Class
End Namespace
