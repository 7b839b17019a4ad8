' Produces the CBS survey report. The report asks for a period, a ZonderEigenaren flag and one
' Accommodatie choice, and 0 is the default for that choice. Just before the parameter panel is
' shown, the Accommodatie choice gets a lookup list: 0 for all units, followed by either the unit
' groups or the single units, depending on the BoekenPerGroep setting. On DataSourceDemanded the
' header gets the park name from the settings, and the four parameter values go to
' GetCbsEnqueteRapport. The parameterless constructor resolves the three services and chains into
' the main one.
Imports DevExpress.XtraReports.Parameters
Imports Garrofen.Business.Interfaces

''' <summary>
''' The CBS survey: persons and nights per country of the stays that left in the period, for all
''' units (0) or one unit group (when the park books per group) or one unit.
''' </summary>
Public Class CbsReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    Private _reportController As IReportController
    Private _accommodationController As IAccommodationController
    Private _settingsController As ISettingsController

    Public Sub New(reportController As IReportController, accommodationController As IAccommodationController, settingsController As ISettingsController)
        _reportController = reportController
        _accommodationController = accommodationController
        _settingsController = settingsController
        InitializeComponent()
        SetParameters()
    End Sub

    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        Parameters.Clear()
        ReportKolommen.VraagPeriode(Me)
        ReportKolommen.Vraag(Me, "ZonderEigenaren", "Zonder eigenaren", True)
        ' The default 0 matches the all-units entry that the lookup list always adds first.
        ReportKolommen.Vraag(Me, "Accommodatie", My.Resources.ControllerStrings.Accommodatie, 0)
    End Sub

    ''' <summary>
    ''' This runs each time before the parameter panel appears, so the list is rebuilt from the
    ''' current settings, groups and units.
    ''' </summary>
    Private Sub CbsReport_ParametersRequestBeforeShow(sender As Object, e As ParametersRequestEventArgs) Handles Me.ParametersRequestBeforeShow
        For Each parameterInfo In e.ParametersInformation.Where(Function(p) p.Parameter.Name = "Accommodatie")
            Dim lookUpSettings As New StaticListLookUpSettings
            lookUpSettings.LookUpValues.Add(New LookUpValue(0, Garrofen.Dto.Resources.ResourceStrings.AllAccommodations))
            ' The setting decides whether the non-zero values are group IDs or unit IDs. The
            ' chosen integer goes unchanged to GetCbsEnqueteRapport, so both kinds share one
            ' parameter.
            If _settingsController.GetSettings().BoekenPerGroep Then
                For Each groep In _accommodationController.GetAllGroups(False)
                    lookUpSettings.LookUpValues.Add(New LookUpValue(groep.ID, groep.Naam))
                Next
            Else
                For Each accommodatie In _accommodationController.GetAccommodations(True)
                    ' The first item of each pair becomes the lookup value and the second becomes
                    ' the displayed text.
                    lookUpSettings.LookUpValues.Add(New LookUpValue(accommodatie.Item1, accommodatie.Item2))
                Next
            End If
            ' Each show replaces any previously set lookup.
            parameterInfo.Parameter.LookUpSettings = lookUpSettings
        Next
    End Sub

    Private Sub CbsReport_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        ' The header is set at data time rather than in the constructor, so it carries the park
        ' name current when printing, separated by a space.
        lblHeader.Text = Garrofen.Dto.Resources.ResourceStrings.CBSReportHeader & " " & _settingsController.GetSettings().Naam
        DataSource = _reportController.GetCbsEnqueteRapport(Parameters("DatumVanaf").Value, Parameters("DatumTotEnMet").Value, Parameters("ZonderEigenaren").Value, Parameters("Accommodatie").Value)
    End Sub
    ''' <summary>
    ''' Without arguments (report designer, GetReportRequestHandler): the services from the resolver.
    ''' </summary>
    Public Sub New()
        ' Chaining into the main constructor also runs InitializeComponent and SetParameters, so
        ' this instance is fully set up.
        Me.New(Garrofen.Shared.AppDependencyResolver.Current.GetService(Of IReportController)(), Garrofen.Shared.AppDependencyResolver.Current.GetService(Of IAccommodationController)(), Garrofen.Shared.AppDependencyResolver.Current.GetService(Of ISettingsController)())
    End Sub
End Class
