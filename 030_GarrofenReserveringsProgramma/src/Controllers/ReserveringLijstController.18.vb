' Selects the reservations for one owner's accommodations that fall in a date window, for an end
' settlement or a year overview. It works in two phases inside a single unit of work. A joined
' query over reservations and their lines filters by status, settlement state, owner and dates and
' yields distinct IDs. A second query then loads those reservations with their related data.
Imports System.Data.Entity
Imports System.Windows.Forms
Imports Garrofen.Data
Imports Garrofen.Data.Interfaces
Imports Garrofen.Data.Models
Imports Garrofen.Models
Imports DevExpress.DataAccess.Sql
Imports DevExpress.Utils.Filtering.Internal
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraRichEdit.Layout
Imports DevExpress.XtraRichEdit.Model
Imports DevExpress.XtraReports.UI
Imports ExactOnline.Client.Models
Imports ExactOnline.Client.Models.SalesOrder
Imports ExactOnline.Client.Sdk
Imports Newtonsoft.Json
Imports Z.EntityFramework.Plus

Namespace Controllers
Partial Public NotInheritable Class ReserveringLijstController
    Inherits Observable(Of List(Of ReserveringLijstItem), ViewUpdateArgs)

    Public Shared Function AlleFacturenVoorEindAfrekening(eigenaar As Integer, vanaf As Date, totEnMet As Date, opvertrekDatum As Boolean, inclusiefAnnuleringen As Boolean, isJaarOverzicht As Boolean) As List(Of Reservering)
        'Haal alle reserveringen (inclusief opties) op van accommodaties van deze eigenaar, die in de periode vallen
        Using uow As New UnitOfWork(DatabaseController.ConnectionStringEF)
            ' The If(..., False) turns a null Eigenaar comparison into False, so accommodations
            ' without an owner are left out; the result stays a query used as a subquery below.
            Dim eigenaarLijst = uow.Accommodatie.FindAll().Where(Function(a) If(a.Eigenaar = eigenaar, False)).Select(Function(a) a.ID)

            ' The join yields one row per reservation line, so a reservation with several matching
            ' lines appears several times. Unless isJaarOverzicht is True, only lines not yet
            ' processed in an end settlement qualify.
            Dim list = From r In uow.Reservering.FindAll()
                       Join rr In uow.ReserveringRegel.FindAll() On r.ID Equals rr.Reservering
                       Where (r.Status = 2 _
                                Or r.Status = 16 _
                                Or r.Status = 8 _
                                Or r.Status = 3) _
                             And (isJaarOverzicht OrElse rr.VerwerktInEindafrekening Is Nothing) _
                             And r.IsDeleted Is Nothing _
                             And eigenaarLijst.Contains(rr.Accommodatie.Value)
                       Order By r.Datum
                       Select r, rr

            ' A row matches when the reservation's departure or the line's KostenTotEnMet falls in
            ' the window. TruncateTime drops the time, so a departure at 10:00 on the totEnMet day
            ' still matches.
            If opvertrekDatum Then
                list = list.Where(Function(r) (
                                    DbFunctions.TruncateTime(r.r.Vertrekdatum).Value >= vanaf.Date _
                                    And DbFunctions.TruncateTime(r.r.Vertrekdatum).Value <= totEnMet.Date) _
                                OrElse (
                                    DbFunctions.TruncateTime(r.rr.KostenTotEnMet).Value >= vanaf.Date _
                                    And DbFunctions.TruncateTime(r.rr.KostenTotEnMet).Value <= totEnMet.Date))

            Else
                list = list.Where(Function(r) (
                                        DbFunctions.TruncateTime(r.r.Aankomstdatum).Value >= vanaf.Date _
                                        And DbFunctions.TruncateTime(r.r.Aankomstdatum).Value <= totEnMet.Date) _
                                    OrElse (
                                        DbFunctions.TruncateTime(r.rr.KostenVanaf).Value >= vanaf.Date _
                                        And DbFunctions.TruncateTime(r.rr.KostenVanaf).Value <= totEnMet.Date))
            End If

            ' Statuses 8 and 3 survive only when inclusiefAnnuleringen is True.
            If inclusiefAnnuleringen = False Then
                list = list.Where(Function(r) r.r.Status = 2 _
                            Or r.r.Status = 16)
            End If

            ' Distinct removes the duplicates from the join, and ToList runs the query here.
            Dim reserveringIds = list.Select(Function(r) r.r.ID).Distinct.ToList

            ' This loads every line of each selected reservation, not only the matching ones. It
            ' is ordered by Aankomstdatum and materialised before the unit of work is disposed.
            Return uow.Reservering.IncludeOptimizedByPath("Klant").IncludeOptimizedByPath("ReserveringRegel.ExtraKosten1").IncludeOptimizedByPath("ReserveringRegel.Accommodatie1").Where(Function(r) reserveringIds.Contains(r.ID)).OrderBy(Function(a) a.Aankomstdatum).Select(Function(r) r).ToList
        End Using
    End Function

End Class
End Namespace
