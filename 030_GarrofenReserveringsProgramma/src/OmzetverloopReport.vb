' Builds the weekly revenue course report. The constructor stores the report and accommodation
' controllers, loads the designer layout and then declares six visible parameters. When the report
' engine demands data, the handler works out today's week number and collects the IDs of every
' unit group. It passes both, with the parameter values, to GetOmzetverloop and binds only the
' WeekOmzet rows of the result. The parameterless constructor resolves both controllers, so the
' designer can create the report. Subclasses change the printed fields by overriding Kolommen.
Imports Garrofen.Business.Interfaces

''' <summary>
''' Rent revenue per week from Start, running total, against last year, over all unit groups.
''' </summary>
Public Class OmzetverloopReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    Private _reportController As IReportController
    Private _accommodationController As IAccommodationController

    Public Sub New(reportController As IReportController, accommodationController As IAccommodationController)
        _reportController = reportController
        _accommodationController = accommodationController
        InitializeComponent()
        ' SetParameters runs after InitializeComponent, so the parameters it clears and adds
        ' replace any that the layout declared.
        SetParameters()
    End Sub

    ''' <summary>
    ''' The week fields the detail prints.
    ''' </summary>
    Protected Overridable Function Kolommen() As String()
        Return {"Weeknummer", "Revenue", "RevenueRunningTotal", "RevenueLastYear", "RevenueRunningTotalLastYear"}
    End Function

    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        Parameters.Clear()
        ' Vraag takes each parameter's type from its default value, so Start is a Date, January 1
        ' of the current year. DateType takes whatever type DateType.StayDate has.
        ReportKolommen.Vraag(Me, "Start", My.Resources.ControllerStrings.Vanaf, New Date(Date.Now.Year, 1, 1))
        ReportKolommen.Vraag(Me, "DateType", My.Resources.ControllerStrings.Datum, DateType.StayDate)
        ReportKolommen.Vraag(Me, "Opties", My.Resources.ControllerStrings.Reserveringen, False)
        ReportKolommen.Vraag(Me, "Bevestigingen", My.Resources.ControllerStrings.Bevestigingen, True)
        ReportKolommen.Vraag(Me, "Gastnachten", "Gastnachten", False)
        ReportKolommen.Vraag(Me, "ExclBtw", "Exclusief btw", False)
    End Sub

    Private Sub OmzetverloopReport_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        ' The week counts from Monday, and the first week of the year is the first one with at
        ' least four days. It is taken from today, not from the Start parameter.
        Dim week = DatePart(DateInterval.WeekOfYear, Date.Now, FirstDayOfWeek.Monday, FirstWeekOfYear.FirstFourDays)
        ' There is no group parameter, so every group the controller returns is passed in.
        Dim groepen = _accommodationController.GetAllGroups(False).Select(Function(g) g.ID).ToList()
        ' The Nothing argument and the other values go through as they are. Only the WeekOmzet
        ' collection of the result becomes the data source.
        DataSource = _reportController.GetOmzetverloop(Parameters("Start").Value, Parameters("DateType").Value, week, Parameters("Opties").Value, Parameters("Bevestigingen").Value, Parameters("Gastnachten").Value, groepen, Nothing, Parameters("ExclBtw").Value).WeekOmzet
    End Sub
    ''' <summary>
    ''' Without arguments (report designer, GetReportRequestHandler): the services from the resolver.
    ''' </summary>
    Public Sub New()
        Me.New(Garrofen.Shared.AppDependencyResolver.Current.GetService(Of IReportController)(), Garrofen.Shared.AppDependencyResolver.Current.GetService(Of IAccommodationController)())
    End Sub
End Class
