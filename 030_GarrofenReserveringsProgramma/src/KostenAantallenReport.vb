' Totals the quantities per extra cost for one cost group, on the reservations arriving in a date
' range (AnalyseType.AankomstKostenLijst) or departing in it (any other type). The dates default
' to today and the group to empty, and before the parameter panel opens the group parameter gets a
' list of the known cost groups. When data is demanded, the type chooses between the arrival and
' departure queries, the placeholder helper loads the reservations, and the per-cost totals become
' the data source. Subclasses use the parameterless constructor, set _lijst and then call
' Initialize.
Imports DevExpress.XtraReports.Parameters
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Helpers
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Shared

''' <summary>
''' Quantities per extra cost on the reservations arriving (AnalyseType.AankomstKostenLijst) or
''' departing (any other type) in the chosen range, for one cost group.
''' </summary>
Public Class KostenAantallenReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    ''' <summary>
    ''' Protected so a subclass can set it before Initialize; only AankomstKostenLijst means
    ''' arrivals, any other value means departures.
    ''' </summary>
    Protected _lijst As AnalyseType
    Private _reportController As IReportController
    Private _reserveringlijstPlaceholderHelper As IReserveringlijstPlaceholderHelper
    Private _extraKostenController As IExtraKostenController

    ''' <summary>
    ''' For the subclasses: they set _lijst and then call Initialize.
    ''' </summary>
    Public Sub New()
        ' Resolves the three services only; InitializeComponent and the parameters wait for the
        ' subclass's Initialize call.
        _reportController = AppDependencyResolver.Current.GetService(Of IReportController)()
        _reserveringlijstPlaceholderHelper = AppDependencyResolver.Current.GetService(Of IReserveringlijstPlaceholderHelper)()
        _extraKostenController = AppDependencyResolver.Current.GetService(Of IExtraKostenController)()
    End Sub

    Public Sub New(lijst As AnalyseType, reportController As IReportController, reserveringlijstPlaceholderHelper As IReserveringlijstPlaceholderHelper, extraKostenController As IExtraKostenController)
        _lijst = lijst
        _reportController = reportController
        _reserveringlijstPlaceholderHelper = reserveringlijstPlaceholderHelper
        _extraKostenController = extraKostenController
        ' Needs _lijst and all services set before it runs.
        Initialize()
    End Sub

    Protected Sub Initialize()
        InitializeComponent()
        lblHeader.Text = My.Resources.ControllerStrings.ExtraKosten
        SetParameters()
    End Sub

    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        Parameters.Clear()
        ' Both dates default to today, so by default the report covers a single day.
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.Vanaf, .Name = "DatumVanaf", .Type = GetType(Date), .Value = Date.Now.Date, .Visible = True})
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.TotEnMet, .Name = "DatumTotEnMet", .Type = GetType(Date), .Value = Date.Now.Date, .Visible = True})
        ' The costs of this group only (ExtraKosten.Group).
        Parameters.Add(New Parameter() With {.Description = "Groep", .Name = "Groep", .Type = GetType(String), .Value = "", .Visible = True})
    End Sub

    ''' <summary>
    ''' The cost groups of the known extra costs become the choices of Groep.
    ''' </summary>
    Private Sub KostenAantallenReport_ParametersRequestBeforeShow(sender As Object, e As ParametersRequestEventArgs) Handles Me.ParametersRequestBeforeShow
        ' Only the Groep parameter gets a lookup, rebuilt each time the panel is about to show.
        For Each parameterInfo In e.ParametersInformation.Where(Function(p) p.Parameter.Name = "Groep")
            Dim lookUpSettings As New StaticListLookUpSettings
            ' Empty group names are skipped and duplicates removed, so two costs in group "Drank"
            ' give one "Drank" choice.
            For Each groep In _extraKostenController.ReadAllBaseInfo().Select(Function(k) k.Group).Where(Function(g) Not String.IsNullOrEmpty(g)).Distinct()
                lookUpSettings.LookUpValues.Add(New LookUpValue(groep, groep))
            Next
            parameterInfo.Parameter.LookUpSettings = lookUpSettings
        Next
    End Sub

    Private Sub KostenAantallenReport_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        Dim datumVanaf As Date = Parameters("DatumVanaf").Value
        Dim datumTotEnMet As Date = Parameters("DatumTotEnMet").Value
        ' Passed on as chosen; the default is an empty string.
        Dim groep As String = Parameters("Groep").Value

        ' Only AankomstKostenLijst takes the arrival query; every other type takes the departure
        ' query.
        Dim reserveringen = If(_lijst = AnalyseType.AankomstKostenLijst,
            _reportController.GetAankomstKostenReport(datumVanaf, datumTotEnMet, groep),
            _reportController.GetVertrekKostenReport(datumVanaf, datumTotEnMet, groep))

        ' The reservations are loaded into a new placeholder, and its KostenTotalen(False) is what
        ' the report binds to.
        DataSource = _reserveringlijstPlaceholderHelper.LoadReserveringlijstPlaceholder(New Garrofen.Business.Interfaces.Models.Reports.ReserveringlijstPlaceholder, reserveringen).KostenTotalen(False)
    End Sub

End Class
