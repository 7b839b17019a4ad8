' Builds a DevExpress task-list report for a date range, narrowed by a task-goal value picked from
' a list. Both constructors set the three services first and then call Initialize, which builds
' the designer layout, registers the report parameters and localizes the header and column
' captions. Before the parameter panel shows, the "Lijst" parameter gets a drop-down of goal
' values. On data demand, the parameter values go to the report controller and each returned item
' is turned into a placeholder for binding.
Imports DevExpress.XtraReports.Parameters
Imports Garrofen.Dto.Resources
Imports Garrofen.Shared
Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Models.Reports
Imports Garrofen.Business.Interfaces.Helpers

Public Class TakenLijstReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    Private ReadOnly _reportController As IReportController
    Private ReadOnly _taakController As ITaakDefinitieController
    Private ReadOnly _taakPlaceHolderHelper As ITaakPlaceholderHelper

    'Default constructor for normal use
    Sub New()
        ' Services come from the application-wide resolver here, while the second constructor
        ' takes them as arguments.
        _taakPlaceHolderHelper = AppDependencyResolver.Current.GetService(Of ITaakPlaceholderHelper)
        _taakController = AppDependencyResolver.Current.GetService(Of ITaakDefinitieController)
        _reportController = AppDependencyResolver.Current.GetService(Of IReportController)

        ' The InitializeComponent() call is required for Windows Forms designer support.
        Initialize()
    End Sub

    'Non-default constructor for unit testing
    Public Sub New(
                   reportController As IReportController,
                   taakController As ITaakDefinitieController,
                   taakPlaceHolderHelper As ITaakPlaceholderHelper)

        _taakPlaceHolderHelper = taakPlaceHolderHelper
        _taakController = taakController
        _reportController = reportController

        ' The InitializeComponent() call is required for Windows Forms designer support.
        Initialize()
    End Sub

    Private Sub Initialize()
        InitializeComponent()
        SetParameters()
        'localization
        lblHeader.Text = ResourceStrings.TaskList
        XrTableCell2.Text = ResourceStrings.Task
        XrTableCell1.Text = ResourceStrings.Goal
        XrTableCell3.Text = ResourceStrings.ExecutionDate
    End Sub

    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        ' Clearing first keeps the list at exactly these three, in this order, which
        ' DataSourceDemanded relies on when it reads them by index.
        Parameters.Clear()
        ' Both defaults are truncated to midnight, so run on any day they span today through the
        ' same weekday next week, eight calendar dates.
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.Vanaf, .Name = "DatumVanaf", .Type = GetType(DateTime), .Visible = True, .Value = DateTime.Now.Date})
        Parameters.Add(New Parameter() With {.Description = My.Resources.ControllerStrings.TotEnMet, .Name = "DatumTotEnMet", .Type = GetType(DateTime), .Visible = True, .Value = DateTime.Now.AddDays(7).Date})
        Parameters.Add(New Parameter() With {.Description = ResourceStrings.TaskList, .Name = "Lijst", .Type = GetType(String), .Visible = True, .Value = ""})
    End Sub

    Private Sub KostenReport_ParametersRequestBeforeShow(sender As Object, e As ParametersRequestEventArgs) Handles Me.ParametersRequestBeforeShow
        For Each parameterInfo As ParameterInfo In e.ParametersInformation
            If parameterInfo.Parameter.Name = "Lijst" Then
                Dim lookUpSettings As New DevExpress.XtraReports.Parameters.StaticListLookUpSettings
                Dim taakDefinities = _taakController.GetAllTaakDefinities()

                ' Distinct keeps each goal value once even when several definitions share it.
                Dim taakTypes As List(Of String) = taakDefinities.Select(Function(x) x.TaakDoelWaarde).Distinct.ToList

                For Each taakType In taakTypes
                    ' The same string serves as stored value and displayed text.
                    lookUpSettings.LookUpValues.Add(New LookUpValue(taakType, taakType))
                Next
                parameterInfo.Parameter.LookUpSettings = lookUpSettings
            End If
        Next
    End Sub


    Private Sub TakenLijstReport_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        ' Indexes 0, 1 and 2 map to the start date, end date and list value added in
        ' SetParameters.
        Dim result As List(Of TaakLijstItem) = Me._reportController.GetTakenLijstReport(CDate(Me.Parameters(0).Value), CDate(Me.Parameters(1).Value), CStr(Me.Parameters(2).Value))
        Dim resultTaakPlaceHolder As New List(Of TaakPlaceholder)

        For Each item As TaakLijstItem In result
            ' One placeholder is produced per item, keeping the controller's order.
            resultTaakPlaceHolder.Add(_taakPlaceHolderHelper.GetTaakPlaceholder(item))
        Next

        Me.DataSource = resultTaakPlaceHolder
    End Sub

End Class
