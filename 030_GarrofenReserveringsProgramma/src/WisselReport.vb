Imports Garrofen.Business.Interfaces

''' <summary>
''' Change-over list over a period: per unit, who leaves and who arrives.
''' </summary>
Public Class WisselReport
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
        ReportKolommen.Vraag(Me, "Inclusiefstatusreservering", My.Resources.ControllerStrings.MetStatusReservering, False)
    End Sub

    Private Sub WisselReport_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        DataSource = _reportController.GetWisselLijstReport(Parameters("DatumVanaf").Value, Parameters("DatumTotEnMet").Value, Parameters("Inclusiefstatusreservering").Value, True, False)
    End Sub
    ''' <summary>
    ''' Without arguments (report designer, GetReportRequestHandler): the services from the resolver.
    ''' </summary>
    Public Sub New()
        Me.New(Garrofen.Shared.AppDependencyResolver.Current.GetService(Of IReportController)())
    End Sub
End Class
