' Builds the payment list from an IReportController query. The dates, arrival and departure
' ranges, number range and import switch come from report parameters. The payment method IDs come
' from IBookkeepingController each time data is demanded. The two constructors differ in where the
' controllers come from and in who calls Initialize.
Imports DevExpress.XtraReports.Parameters
Imports Garrofen.Business.Interfaces
Imports Garrofen.Shared

''' <summary>
''' The payments made in a date range, for reservations within arrival, departure and number
''' ranges, over every payment method. With _teExporterenBetalingen only the payments still to be
''' exported to the bookkeeping.
''' </summary>
Public Class AlleBetalingenReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    ''' <summary>
    ''' Protected so a subclass can set it before calling Initialize; the header and the query both
    ''' read it.
    ''' </summary>
    Protected _teExporterenBetalingen As Boolean
    Private _reportController As IReportController
    Private _bookkeepingController As IBookkeepingController

    ''' <summary>
    ''' For the subclasses: they set _teExporterenBetalingen and then call Initialize.
    ''' </summary>
    Public Sub New()
        ' This constructor resolves both controllers from AppDependencyResolver but does not call
        ' Initialize, so the report has no components or parameters until the subclass calls it.
        _reportController = AppDependencyResolver.Current.GetService(Of IReportController)()
        _bookkeepingController = AppDependencyResolver.Current.GetService(Of IBookkeepingController)()
    End Sub

    Public Sub New(teExporterenBetalingen As Boolean, reportController As IReportController, bookkeepingController As IBookkeepingController)
        _teExporterenBetalingen = teExporterenBetalingen
        _reportController = reportController
        _bookkeepingController = bookkeepingController
        ' Initialize runs after the flag is stored, so the header text matches the flag.
        Initialize()
    End Sub

    Protected Sub Initialize()
        InitializeComponent()
        lblHeader.Text = If(_teExporterenBetalingen, "Te exporteren betalingen", "Betalingen")
        SetParameters()
    End Sub

    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        ' Clearing first lets SetParameters be called again to restore the defaults without adding
        ' duplicate parameters.
        Parameters.Clear()
        ' Both payment dates default to today, so the first run shows only today's payments.
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.Vanaf, .Name = "DatumVanaf", .Type = GetType(Date), .Value = Date.Now.Date, .Visible = True})
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.TotEnMet, .Name = "DatumTotEnMet", .Type = GetType(Date), .Value = Date.Now.Date, .Visible = True})
        ' The arrival, departure and number defaults span wide ranges, so by default these filters
        ' leave most reservations in.
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.AankomstVanaf, .Name = "AankomstVanaf", .Type = GetType(Date), .Value = New Date(2000, 1, 1), .Visible = True})
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.AankomstTotEnMet, .Name = "AankomstTotEnMet", .Type = GetType(Date), .Value = New Date(2100, 12, 31), .Visible = True})
        Parameters.Add(New Parameter() With {.Description = "Vertrek vanaf", .Name = "VertrekVanaf", .Type = GetType(Date), .Value = New Date(2000, 1, 1), .Visible = True})
        Parameters.Add(New Parameter() With {.Description = "Vertrek tot en met", .Name = "VertrekTotEnMet", .Type = GetType(Date), .Value = New Date(2100, 12, 31), .Visible = True})
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.NrVanaf, .Name = "NrVanaf", .Type = GetType(Integer), .Value = 1, .Visible = True})
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.NrTotEnMet, .Name = "NrTotEnMet", .Type = GetType(Integer), .Value = 99999999, .Visible = True})
        Parameters.Add(New Parameter() With {.Description = "Ook imports", .Name = "OokImports", .Type = GetType(Boolean), .Value = True, .Visible = True})
    End Sub

    Private Sub AlleBetalingenReport_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        ' Every ID from FetchPaymentMethods is passed on each data demand, so the list follows the
        ' current set of payment methods.
        Dim wijze = _bookkeepingController.FetchPaymentMethods().Select(Function(b) b.ID).ToArray()
        ' The parameter values go to GetBetalingenReport as they are, without conversion; the
        ' payment method array sits between the number range and the import switch.
        DataSource = _reportController.GetBetalingenReport(Parameters("DatumVanaf").Value, Parameters("DatumTotEnMet").Value,
            Parameters("AankomstVanaf").Value, Parameters("AankomstTotEnMet").Value, Parameters("VertrekVanaf").Value, Parameters("VertrekTotEnMet").Value,
            Parameters("NrVanaf").Value, Parameters("NrTotEnMet").Value, wijze, Parameters("OokImports").Value, _teExporterenBetalingen, False)
    End Sub

End Class
