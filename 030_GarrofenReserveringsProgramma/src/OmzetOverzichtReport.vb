Imports Garrofen.Business.Interfaces

''' <summary>
''' Revenue over a period per kind and VAT rate: excluding, VAT and including.
''' </summary>
Public Class OmzetOverzichtReport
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
        ReportKolommen.VraagPeriode(Me)
        ReportKolommen.Vraag(Me, "InclEindafrekeningen", My.Resources.ControllerStrings.Eindafrekeningen, False)
    End Sub

    Private Sub OmzetOverzichtReport_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        DataSource = _reportController.GetBtwReport(Parameters("DatumVanaf").Value, Parameters("DatumTotEnMet").Value, Parameters("InclEindafrekeningen").Value)
    End Sub
    ''' <summary>
    ''' Without arguments (report designer, GetReportRequestHandler): the services from the resolver.
    ''' </summary>
    Public Sub New()
        Me.New(Garrofen.Shared.AppDependencyResolver.Current.GetService(Of IReportController)())
    End Sub
End Class
