' Lists invoices of one FactuurLijstType: all invoices and cancellations, open ones, overdue ones,
' or final settlements. The type picks the header, decides whether a number range is asked next to
' the date range, and picks the report controller query. The rows are then wrapped by the
' placeholder helper for the layout. Subclasses use the parameterless constructor, set _lijst and
' call Initialize themselves, since that constructor does not.
Imports DevExpress.XtraReports.Parameters
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Shared

''' <summary>
''' Invoice list of the FactuurLijstType given: all invoices and cancellations, the open ones, the
''' overdue ones (within a number and date range), or the owners' final settlements (date range).
''' </summary>
Public Class FactuurLijst
    Inherits GarrofenReport
    Implements ISetReportParameters

    ''' <summary>
    ''' Protected so a subclass can set it before calling Initialize; it must be set first, as
    ''' Initialize and the data query both branch on it.
    ''' </summary>
    Protected _lijst As FactuurLijstType
    Private _reportController As IReportController
    Private _reserveringlijstPlaceholderHelper As IReserveringlijstPlaceholderHelper

    ''' <summary>
    ''' For the subclasses: they set _lijst and then call Initialize.
    ''' </summary>
    Public Sub New()
        ' Resolves the services only; InitializeComponent and the parameters wait for the
        ' subclass's Initialize call.
        _reportController = AppDependencyResolver.Current.GetService(Of IReportController)()
        _reserveringlijstPlaceholderHelper = AppDependencyResolver.Current.GetService(Of IReserveringlijstPlaceholderHelper)()
    End Sub

    Public Sub New(lijst As FactuurLijstType, reportController As IReportController, reserveringlijstPlaceholderHelper As IReserveringlijstPlaceholderHelper)
        _lijst = lijst
        _reportController = reportController
        _reserveringlijstPlaceholderHelper = reserveringlijstPlaceholderHelper
        ' Needs _lijst and both services set before it runs.
        Initialize()
    End Sub

    Protected Sub Initialize()
        InitializeComponent()
        ' The header follows the type; any type other than the three named falls to the
        ' final-settlements title.
        Select Case _lijst
            Case FactuurLijstType.AlleFacturen : lblHeader.Text = My.Resources.ControllerStrings.AlleFacturen
            Case FactuurLijstType.OpenstaandeFacturen : lblHeader.Text = My.Resources.ControllerStrings.OpenstaandeFacturen
            Case FactuurLijstType.VervallenFacturen : lblHeader.Text = My.Resources.ControllerStrings.VervallenFacturen
            Case Else : lblHeader.Text = "Eindafrekeningen"
        End Select
        SetParameters()
    End Sub

    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        Parameters.Clear()
        ' A final-settlements list has no number range; the others get 1 to 99999999 by default,
        ' which covers any number up to eight digits.
        If _lijst <> FactuurLijstType.Eindafrekeningen Then
            Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.NrVanaf, .Name = "NrVanaf", .Type = GetType(Integer), .Value = 1, .Visible = True})
            Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.NrTotEnMet, .Name = "NrTotEnMet", .Type = GetType(Integer), .Value = 99999999, .Visible = True})
        End If
        ' The dates default to the whole current year, 1 January to 31 December.
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.Vanaf, .Name = "DatumVanaf", .Type = GetType(Date), .Value = New Date(Date.Now.Year, 1, 1), .Visible = True})
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.TotEnMet, .Name = "DatumTotEnMet", .Type = GetType(Date), .Value = New Date(Date.Now.Year, 12, 31), .Visible = True})
    End Sub

    Private Sub FactuurLijst_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        ' For final settlements there are no number parameters, so the ?. yields Nothing and the
        ' numbers become 0; that query does not take them.
        Dim nrVanaf As Integer = Parameters("NrVanaf")?.Value
        Dim nrTotEnMet As Integer = Parameters("NrTotEnMet")?.Value
        Dim datumVanaf As Date = Parameters("DatumVanaf").Value
        Dim datumTotEnMet As Date = Parameters("DatumTotEnMet").Value

        Dim facturen As List(Of ReserveringPlaceholder)
        ' Same branching as the header: the three named types query with numbers and dates, any
        ' other type queries final settlements by date only.
        Select Case _lijst
            Case FactuurLijstType.AlleFacturen : facturen = _reportController.GetAlleFacturenEnAnnuleringenReport(nrVanaf, nrTotEnMet, datumVanaf, datumTotEnMet)
            Case FactuurLijstType.OpenstaandeFacturen : facturen = _reportController.GetOpenstaandeFacturenReport(nrVanaf, nrTotEnMet, datumVanaf, datumTotEnMet)
            Case FactuurLijstType.VervallenFacturen : facturen = _reportController.GetVervallenFacturenReport(nrVanaf, nrTotEnMet, datumVanaf, datumTotEnMet)
            Case Else : facturen = _reportController.GetEindafrekeningenReport(datumVanaf, datumTotEnMet)
        End Select

        ' The helper fills a new placeholder with the invoices, and that placeholder becomes the
        ' data source.
        DataSource = _reserveringlijstPlaceholderHelper.LoadReserveringlijstPlaceholder(New Garrofen.Business.Interfaces.Models.Reports.ReserveringlijstPlaceholder, facturen)
    End Sub

End Class
