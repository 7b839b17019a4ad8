' Builds a change-over list for one day. The parameters are the date and the status flag. On data
' demand, the header is rewritten with the change-over word, the park name from the settings and
' the date. The list is then read for that single day.
Imports Garrofen.Business.Interfaces

''' <summary>
''' Change-over list of one day for all units of the park, under the park's name.
''' </summary>
Public Class WisselReportAccommodaties
    Inherits GarrofenReport
    Implements ISetReportParameters

    Private _reportController As IReportController
    Private _settingsController As ISettingsController

    Public Sub New(reportController As IReportController, settingsController As ISettingsController)
        _reportController = reportController
        _settingsController = settingsController
        InitializeComponent()
        SetParameters()
    End Sub

    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        Parameters.Clear()
        ReportKolommen.Vraag(Me, "Datum", My.Resources.ControllerStrings.Datum, Date.Now.Date)
        ReportKolommen.Vraag(Me, "Inclusiefstatusreservering", My.Resources.ControllerStrings.MetStatusReservering, False)
    End Sub

    Private Sub WisselReportAccommodaties_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        Dim datum As Date = Parameters("Datum").Value
        ' The header is set at every data demand, so it follows the chosen date. The {2:d} format
        ' prints the short date of the current culture.
        lblHeader.Text = String.Format("{0} {1} {2:d}", Garrofen.Dto.Resources.ResourceStrings.Wissel, _settingsController.GetSettings().Naam, datum)
        ' The same date is both start and end. The last two flags are True and False in
        ' WisselReport but are reversed here.
        DataSource = _reportController.GetWisselLijstReport(datum, datum, Parameters("Inclusiefstatusreservering").Value, False, True)
    End Sub
    ''' <summary>
    ''' Without arguments (report designer, GetReportRequestHandler): the services from the resolver.
    ''' </summary>
    Public Sub New()
        Me.New(Garrofen.Shared.AppDependencyResolver.Current.GetService(Of IReportController)(), Garrofen.Shared.AppDependencyResolver.Current.GetService(Of ISettingsController)())
    End Sub
End Class
