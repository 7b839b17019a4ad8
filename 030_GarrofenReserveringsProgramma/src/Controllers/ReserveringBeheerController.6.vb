' This partial of the booking management controller recalculates tour operator commission across a
' filtered batch of bookings, builds the printable report for the loaded booking, and collects the
' accommodations that the booking's lines refer to. The shared batch method loads matching
' bookings once through its own unit of work. It rejects the whole batch if any booking is already
' processed in a final settlement or in a collective invoice. Otherwise it opens a separate
' controller per booking to Read it, change the percentage and Update it. The instance methods
' work on the Reservering already loaded into this controller and on its unit of work and helper
' controllers, so Read has to run before them.
Imports System.ComponentModel
Imports System.Data.Entity
Imports Garrofen.Data.Models
Imports Garrofen.Data.Interfaces
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Models.Interfaces
Imports Garrofen.Data.Extensions
Imports EntityFramework.Extensions
Imports EntityState = System.Data.EntityState
Imports System.Net.Mail
Imports Garrofen.WebApi.ServiceModel
Imports DevExpress.XtraPrinting
Imports System.Drawing.Printing
Imports Garrofen.Reserveringsprogramma.Controllers
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraReports.Native


Namespace Controllers
Partial Public Class ReserveringBeheerController
    Inherits Observable(Of Reservering, ViewUpdateArgs)
    Implements IReserveringBeheerController, IDisposable

#Region "Private members"
#End Region

#Region "Public methods"
    ''' <summary>
    ''' A booking is selected only if it matches every filter: its status is in the list, it is not
    ''' deleted, it has the given tour operator, and its arrival date, departure date and booking
    ''' number each fall in an inclusive range. Among those, only bookings holding at least one
    ''' accommodation from accIds receive the tour operator's current Provisie.
    ''' </summary>
    Public Shared Sub TouroperatorProvisieInReserveringenHerberekenen(statussen As List(Of Garrofen.Data.Models.ReserveringStatus), aankomstVanaf As Date, aankomstTotEnMet As Date, vertrekVanaf As Date, vertrekTotEnMet As Date, reserveringsnummerVanaf As Integer, reserveringsnummerTotEnMet As Integer, touroperator As Touroperator, accIds As List(Of Integer))
        ' An empty status list is rejected before any database access.
        If Not statussen.Any() Then
            Throw New Exception(My.Resources.ControllerStrings.GeenReserveringsstatussenGekozen)
        End If

        Dim reserveringen As List(Of Garrofen.Data.Models.Reservering)
        Using uow As New Garrofen.Data.UnitOfWork(DatabaseController.ConnectionStringEF)
            ' TruncateTime compares dates only, so a booking arriving at 14:00 on aankomstTotEnMet
            ' still falls inside the range. The rows are loaded untracked because each one is
            ' re-read by its own controller below.
            reserveringen = uow.Reservering.AsNoTracking().Where(Function(r) statussen.Contains(r.Status) And r.IsDeleted Is Nothing And
                                                                      DbFunctions.TruncateTime(r.Aankomstdatum) >= aankomstVanaf.Date And
                                                                      DbFunctions.TruncateTime(r.Aankomstdatum) <= aankomstTotEnMet.Date And
                                                                      DbFunctions.TruncateTime(r.Vertrekdatum) >= vertrekVanaf.Date And
                                                                      DbFunctions.TruncateTime(r.Vertrekdatum) <= vertrekTotEnMet.Date And
                                                                      r.Reserveringnummer >= reserveringsnummerVanaf And
                                                                      r.Reserveringnummer <= reserveringsnummerTotEnMet And
                                                                      r.TouroperatorID = touroperator.ID).Select(Function(r) r).ToList()
        End Using

        ' All bookings are checked before any is changed. One booking already in a final
        ' settlement aborts the whole batch with nothing updated.
        If reserveringen.Where(Function(r) r.VerwerktInEindafrekening > 0).Select(Function(r) r).Any() Then
            Throw New Exception(My.Resources.ControllerStrings.ErZittenReserveringenInDeSelectieDieAlZijn)
        End If

        ' Same all-or-nothing guard for bookings that are linked to a collective invoice.
        If reserveringen.Where(Function(r) r.VerzamelFactuurID > 0).Select(Function(r) r).Any() Then
            Throw New Exception(My.Resources.ControllerStrings.ErZittenFacturenInDieVerwerktZijnInEenVerz)
        End If

        For Each res In reserveringen
            ' A fresh controller per booking keeps loaded state from one booking out of the next,
            ' and Using disposes it after each iteration.
            Using controller As New ReserveringBeheerController()
                controller.Read(res.ID)
                ' Example: with accIds {5, 7}, a booking with accommodations 7 and 9 is updated
                ' and one with only 9 is skipped. An empty accIds skips every booking, and Nothing
                ' entries from the lookup are ignored.
                If Not accIds.Any(Function(accId) controller.GetAccommodatiesInReservering().Any(Function(acc) acc IsNot Nothing AndAlso acc.ID = accId)) Then
                    Continue For
                End If
                controller.WijzigTouroperatorProvisiePercentage(touroperator.Provisie)
                ' With ThrowException a failed update check raises an exception, which leaves the
                ' loop, so later bookings in the list are not processed.
                controller.Update(UpdateCheckAction.ThrowException, False, True, False)
            End Using
        Next
    End Sub
#End Region

#Region "Publieke functies"
    Public Function GetReportPlaceholder() As ReportPlaceholder Implements IReserveringBeheerController.GetReportPlaceholder
        Dim placeholder = New ReportPlaceholder
        ' The placeholder is filled from the currently loaded booking plus the shared settings,
        ' customer and bookkeeping controllers and unit of work; most report types bind to it.
        placeholder.LoadPlaceholder(Me.Reservering, _settingsController, _customerController, _bookkeepingConroller, _UnitOfWork)
        Return placeholder
    End Function

    ''' <summary>
    ''' The booking status picks both the report class and the default layout type. Verzamelfactuur
    ''' and AanvullendeFactuur share FactuurOrder, and unlisted statuses fall back to Reservering.
    ''' </summary>
    Public Function GetReport(status As Garrofen.Data.Models.ReserveringStatus, layoutId As Integer, locale As String) As DevExpress.XtraReports.UI.XtraReport Implements IReserveringBeheerController.GetReport
        ' The placeholder is built for every status, including EindAfrekening, which binds to
        ' other data.
        Dim myReportPlaceholder = GetReportPlaceholder()

        Dim report As DevExpress.XtraReports.UI.XtraReport
        Dim reportLayoutType As LayoutType
        Select Case status
            Case Garrofen.Data.Models.ReserveringStatus.Bevestiging
                report = New BevestigingReport() : CType(report, BevestigingReport).BindingSource1.DataSource = myReportPlaceholder
                reportLayoutType = LayoutType.Bevestiging
            Case Garrofen.Data.Models.ReserveringStatus.EindAfrekening
                ' The final settlement report binds to data computed from this booking by
                ' EindafrekeningController rather than to the placeholder.
                report = New Garrofen.Reserveringsprogramma.Controllers.EindafrekeningReport() : CType(report, Garrofen.Reserveringsprogramma.Controllers.EindafrekeningReport).BindingSource1.DataSource = EindafrekeningController.GetEindafrekeningFromReservering(Me.Reservering, _UnitOfWork, _UpdateChannels, _settingsController, _customerController, _bookkeepingConroller)
                reportLayoutType = LayoutType.Eindafrekening
            Case Garrofen.Data.Models.ReserveringStatus.Annulering
                report = New AnnuleringReport() : CType(report, AnnuleringReport).BindingSource1.DataSource = myReportPlaceholder
                reportLayoutType = LayoutType.Annulering
            Case Garrofen.Data.Models.ReserveringStatus.Factuur
                report = New FactuurReport() : CType(report, FactuurReport).BindingSource1.DataSource = myReportPlaceholder
                reportLayoutType = LayoutType.Factuur
            Case Garrofen.Data.Models.ReserveringStatus.AanvullendeOrder
                report = New OrderReport() : CType(report, OrderReport).BindingSource1.DataSource = myReportPlaceholder
                reportLayoutType = LayoutType.Order
            Case Garrofen.Data.Models.ReserveringStatus.Verzamelfactuur, Garrofen.Data.Models.ReserveringStatus.AanvullendeFactuur
                report = New FactuurOrderReport() : CType(report, FactuurOrderReport).BindingSource1.DataSource = myReportPlaceholder
                reportLayoutType = LayoutType.FactuurOrder
            Case Else
                report = New ReserveringReport() : CType(report, ReserveringReport).BindingSource1.DataSource = myReportPlaceholder
                reportLayoutType = LayoutType.Reservering
        End Select

        Dim layoutController As ReserveringLayoutBeheerController
        ' Reusing this controller's unit of work, when there is one, lets the layout be read in
        ' the same context as the booking.
        If _UnitOfWork IsNot Nothing Then
            layoutController = New ReserveringLayoutBeheerController(_UnitOfWork)
        Else
            layoutController = New ReserveringLayoutBeheerController()
        End If
        Dim layout As ReserveringLayoutTaal
        ' A positive layoutId selects that exact layout; otherwise the default layout for the
        ' status's layout type is used. Either way the customer's language picks the translation.
        If layoutId > 0 Then
            layout = layoutController.GetForPrint(layoutId, _customerController.FetchByID(Reservering.KlantID).Taal)
        Else
            layout = layoutController.GetForPrint(reportLayoutType, _customerController.FetchByID(Reservering.KlantID).Taal)
        End If

        ' Without a stored layout or layout bytes, the report keeps its built-in design.
        If layout IsNot Nothing AndAlso layout.Rapport IsNot Nothing Then
            report.LoadLayout(New IO.MemoryStream(layout.Rapport))
        End If

        ' Any failure while localizing is swallowed, and the report is returned without
        ' localization.
        Try
            ' Bepaal de verschillende culture codes in de layout
            Dim cultures = report.LocalizationItems.Select(Function(l) l.Culture).Distinct()

            ' Localization runs only when a locale is given and the layout carries more than one
            ' culture among its localization items.
            If Not String.IsNullOrWhiteSpace(locale) AndAlso cultures.Count > 1 Then
                ' GetCultureInfo returns a read-only culture, so it is cloned, and NumberFormat is
                ' cloned again so it can be edited. Example: "en-US" keeps its separators and date
                ' formats but shows "€" as the currency symbol.
                Dim reportCulture = CType(Globalization.CultureInfo.GetCultureInfo(locale).Clone, Globalization.CultureInfo)
                reportCulture.NumberFormat = CType(reportCulture.NumberFormat.Clone, Globalization.NumberFormatInfo)
                reportCulture.NumberFormat.CurrencySymbol = "€"

                report.ApplyLocalization(reportCulture)
            End If
        Catch ex As Exception

        End Try

        Return report
    End Function

    ''' <summary>
    ''' Decodes the bytes as UTF-8 and re-encodes them. Valid UTF-8 comes back unchanged; invalid
    ''' sequences come back as replacement characters.
    ''' </summary>
    Private Function GetAdjustedBytes(bytes As Byte()) As Byte()
        Dim str As String = System.Text.Encoding.UTF8.GetString(bytes)
        Return System.Text.Encoding.UTF8.GetBytes(str)
    End Function

    ''' <summary>
    ''' Walks the lines in order and returns the owner of the first referenced accommodation that
    ''' has one, or Nothing when no line yields an owner.
    ''' </summary>
    Public Function GetFirstEigenaarInReservering() As Integer? Implements IReserveringBeheerController.GetFirstEigenaarInReservering
        For Each regel In Me.Reservering.ReserveringRegel
            If regel.Accommodatie.HasValue Then
                Dim acc = Me.GetAccommodationById(regel.Accommodatie, regel.RegelSoort = RegelSoort.Accommodatie)
                If acc.Eigenaar.HasValue Then
                    Return acc.Eigenaar
                End If
            End If
        Next
        Return Nothing
    End Function

    Public Function GetObjectenInReserveringForExtraKosten() As System.Collections.Generic.List(Of Accommodatie) Implements IReserveringBeheerController.GetObjectenInReserveringForExtraKosten
        ' Without a loaded booking the result is an empty list rather than an exception.
        If Me.Reservering Is Nothing Then Return New System.Collections.Generic.List(Of Accommodatie)
        Dim resultList As New List(Of Accommodatie)
        For Each regel In Me.Reservering.ReserveringRegel
            ' Lines hidden on print and lines of the Attractie kind are left out. Unlike the
            ' method below, the lookup result is added without a Nothing check.
            If regel.Accommodatie.HasValue AndAlso regel.HideOnPrint = False AndAlso regel.RegelSoort <> RegelSoort.Accommodatie.Attractie Then
                resultList.Add(Me.GetAccommodationById(regel.Accommodatie, regel.RegelSoort = RegelSoort.Accommodatie))
            End If
        Next

        Return resultList
    End Function

    ''' <summary>
    ''' Uses the same line filter as above but drops failed lookups. When nothing is found it falls
    ''' back to the lines of the source booking.
    ''' </summary>
    Public Function GetAccommodatiesInReserveringForExtraKosten() As System.Collections.Generic.List(Of Accommodatie) Implements IReserveringBeheerController.GetAccommodatiesInReserveringForExtraKosten
        If Me.Reservering Is Nothing Then Return New System.Collections.Generic.List(Of Accommodatie)
        Dim resultList As New List(Of Accommodatie)
        For Each regel In Me.Reservering.ReserveringRegel
            If regel.Accommodatie.HasValue AndAlso regel.HideOnPrint = False AndAlso regel.RegelSoort <> RegelSoort.Accommodatie.Attractie Then
                Dim acc = Me.GetAccommodationById(regel.Accommodatie, regel.RegelSoort = RegelSoort.Accommodatie)
                If acc IsNot Nothing Then
                    resultList.Add(acc)
                End If
            End If
        Next
        If resultList.Count = 0 Then
            ' The fallback applies only when the list is empty and a source booking is set. The
            ' source booking is loaded with its lines through the shared unit of work.
            If Me.Reservering.BronReserveringID.HasValue Then
                Dim bronReservering = ReserveringLijstController.FetchByID(Reservering.BronReserveringID.Value, "ReserveringRegel", _UnitOfWork)
                For Each regel In bronReservering.ReserveringRegel
                    If regel.Accommodatie.HasValue AndAlso regel.HideOnPrint = False AndAlso regel.RegelSoort <> RegelSoort.Accommodatie.Attractie Then
                        Dim acc = Me.GetAccommodationById(regel.Accommodatie, regel.RegelSoort = RegelSoort.Accommodatie)
                        If acc IsNot Nothing Then
                            resultList.Add(acc)
                        End If
                    End If
                Next
            End If
        End If
        Return resultList
    End Function

    ''' <summary>
    ''' Hidden lines are included here, and entries can be Nothing when a lookup fails; the batch
    ''' method's filter checks for that. A booking must be loaded first, since Reservering is not
    ''' checked.
    ''' </summary>
    Public Function GetAccommodatiesInReservering() As System.Collections.Generic.List(Of Accommodatie) Implements IReserveringBeheerController.GetAccommodatiesInReservering
        Dim resultList As New List(Of Accommodatie)
        For Each regel In Me.Reservering.ReserveringRegel
            If regel.Accommodatie.HasValue AndAlso regel.RegelSoort <> RegelSoort.Accommodatie.Attractie Then
                resultList.Add(Me.GetAccommodationById(regel.Accommodatie, regel.RegelSoort = RegelSoort.Accommodatie))
            End If
        Next
        Return resultList
    End Function

    ''' <summary>
    ''' An exact description match wins; otherwise the same text is tried as a code. Example:
    ''' "Schoonmaak" finds the item described that way before one whose Code is "Schoonmaak".
    ''' Nothing is returned when neither matches.
    ''' </summary>
    Private Shared Function GetKostenByCodeOrOmschrijving(kostenLijst As List(Of ExtraKosten), omschrijving As String) As ExtraKosten
        Dim result = kostenLijst.FirstOrDefault(Function(x) x.Omschrijving = omschrijving)

        If result Is Nothing Then
            result = kostenLijst.FirstOrDefault(Function(x) x.Code = omschrijving)
        End If

        Return result
    End Function


#End Region

End Class
End Namespace
