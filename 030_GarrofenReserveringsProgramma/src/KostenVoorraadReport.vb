Imports Garrofen.Business.Interfaces

''' <summary>
''' Per cost with a stock: what the reservations in the period still need (OutStanding) against the
''' stock, and what rests.
''' </summary>
Public Class KostenVoorraadReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    Private _costsController As ICostsController

    Public Sub New(costsController As ICostsController)
        _costsController = costsController
        InitializeComponent()
        SetParameters()
    End Sub

    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        Parameters.Clear()
        ReportKolommen.VraagPeriode(Me)
    End Sub

    Private Sub KostenVoorraadReport_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        DataSource = _costsController.GetOutstandingCosts(Parameters("DatumVanaf").Value, Parameters("DatumTotEnMet").Value, True)
    End Sub
    ''' <summary>
    ''' Without arguments (report designer, GetReportRequestHandler): the services from the resolver.
    ''' </summary>
    Public Sub New()
        Me.New(Garrofen.Shared.AppDependencyResolver.Current.GetService(Of ICostsController)())
    End Sub
End Class
