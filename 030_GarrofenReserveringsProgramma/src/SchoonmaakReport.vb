' Builds a cleaning list from arriving or departing reservations. The full constructor takes the
' direction and both services, then initializes itself. The parameterless one only resolves the
' services, which leaves the direction and Initialize to a subclass. Initialize loads the layout,
' sets the title and declares three parameters. On data demand, the reservations in the chosen
' range are read, either arrivals or departures. They are handed to the cleaning-list helper
' together with the range.
Imports DevExpress.XtraReports.Parameters
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Shared

''' <summary>
''' Cleaning list of the units whose guests arrive (_opAankomstdatum True) or leave in the chosen
''' date range, built by ISchoonmaakLijstHelper from the arriving or departing reservations.
''' </summary>
Public Class SchoonmaakReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    ''' <summary>
    ''' Protected so that a subclass can set it before calling Initialize. It chooses the
    ''' reservation query and also the flag passed to the helper.
    ''' </summary>
    Protected _opAankomstdatum As Boolean
    Private _reportController As IReportController
    Private _schoonmaakLijstHelper As ISchoonmaakLijstHelper

    ''' <summary>
    ''' For the subclasses: they set _opAankomstdatum and then call Initialize.
    ''' </summary>
    Public Sub New()
        _reportController = AppDependencyResolver.Current.GetService(Of IReportController)()
        _schoonmaakLijstHelper = AppDependencyResolver.Current.GetService(Of ISchoonmaakLijstHelper)()
    End Sub

    Public Sub New(opAankomstdatum As Boolean, reportController As IReportController, schoonmaakLijstHelper As ISchoonmaakLijstHelper)
        _opAankomstdatum = opAankomstdatum
        _reportController = reportController
        _schoonmaakLijstHelper = schoonmaakLijstHelper
        Initialize()
    End Sub

    ''' <summary>
    ''' The title is set after InitializeComponent builds the layout, so the layout's own text does
    ''' not replace it.
    ''' </summary>
    Protected Sub Initialize()
        InitializeComponent()
        lblHeader.Text = My.Resources.ControllerStrings.Schoonmaaklijst
        SetParameters()
    End Sub

    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        Parameters.Clear()
        ' Added directly rather than through ReportKolommen, with explicit types. Both dates
        ' default to today and the status flag defaults to False.
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.Vanaf, .Name = "DatumVanaf", .Type = GetType(Date), .Value = Date.Now.Date, .Visible = True})
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.TotEnMet, .Name = "DatumTotEnMet", .Type = GetType(Date), .Value = Date.Now.Date, .Visible = True})
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.MetStatusReservering, .Name = "Inclusiefstatusreservering", .Type = GetType(Boolean), .Value = False, .Visible = True})
    End Sub

    Private Sub SchoonmaakReport_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        Dim datumVanaf As Date = Parameters("DatumVanaf").Value
        Dim datumTotEnMet As Date = Parameters("DatumTotEnMet").Value
        Dim inclusiefStatusReservering As Boolean = Parameters("Inclusiefstatusreservering").Value

        ' Arrivals are read when _opAankomstdatum is True, departures otherwise. The False and
        ' Nothing arguments are the same for both queries.
        Dim reserveringen = If(_opAankomstdatum,
            _reportController.GetAankomendeKlantenReport(datumVanaf, datumTotEnMet, inclusiefStatusReservering, False, Nothing),
            _reportController.GetVertrekkendeKlantenReport(datumVanaf, datumTotEnMet, inclusiefStatusReservering, False, Nothing))

        ' The helper receives the inverse of _opAankomstdatum, which is True for a departure list.
        ' It also gets the same date range that selected the reservations.
        DataSource = _schoonmaakLijstHelper.CreateSchoonmaaklijst(reserveringen, Not _opAankomstdatum, datumVanaf, datumTotEnMet)
    End Sub

End Class
