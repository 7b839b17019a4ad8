Imports Garrofen.Business.Interfaces

''' <summary>
''' Per unit type (group) the year's rent against its target and what is still to do.
''' </summary>
Public Class TargetPerType
    Inherits GarrofenReport
    Implements ISetReportParameters

    Private _reportController As IReportController

    Public Sub New(reportController As IReportController)
        _reportController = reportController
        InitializeComponent()
        SetParameters()
    End Sub

    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        Parameters.Clear()
        ReportKolommen.Vraag(Me, "Jaar", My.Resources.ControllerStrings.Jaar, Date.Now.Year)
    End Sub

    Private Sub TargetPerType_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        DataSource = _reportController.GetTargetPerType(Parameters("Jaar").Value)
    End Sub
    ''' <summary>
    ''' Without arguments (report designer, GetReportRequestHandler): the services from the resolver.
    ''' </summary>
    Public Sub New()
        Me.New(Garrofen.Shared.AppDependencyResolver.Current.GetService(Of IReportController)())
    End Sub
End Class
