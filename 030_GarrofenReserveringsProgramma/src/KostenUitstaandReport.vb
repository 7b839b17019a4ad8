Imports DevExpress.XtraReports.Parameters
Imports Garrofen.Business.Interfaces

''' <summary>
''' Per day and cost: how many of the costs of one cost group (Groep) the reservations in the
''' period have outstanding, stock or not.
''' </summary>
Public Class KostenUitstaandReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    Protected _costsController As ICostsController
    Private _extraKostenController As IExtraKostenController

    Public Sub New(costsController As ICostsController, extraKostenController As IExtraKostenController)
        _costsController = costsController
        _extraKostenController = extraKostenController
        InitializeComponent()
        SetParameters()
    End Sub

    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        Parameters.Clear()
        ReportKolommen.VraagPeriode(Me)
        ReportKolommen.Vraag(Me, "Groep", "Groep", "")
    End Sub

    Private Sub KostenUitstaandReport_ParametersRequestBeforeShow(sender As Object, e As ParametersRequestEventArgs) Handles Me.ParametersRequestBeforeShow
        ReportKolommen.VraagKostenGroep(e, _extraKostenController)
    End Sub

    Private Sub KostenUitstaandReport_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        DataSource = Uitstaand(Parameters("DatumVanaf").Value, Parameters("DatumTotEnMet").Value, CStr(Parameters("Groep").Value))
    End Sub

    Protected Overridable Function Uitstaand(vanaf As Date, totEnMet As Date, groep As String) As IEnumerable
        Return _costsController.GetOutstandingCosts(vanaf, totEnMet, True, Nothing, False, groep)
    End Function
    ''' <summary>
    ''' Without arguments (report designer, GetReportRequestHandler): the services from the resolver.
    ''' </summary>
    Public Sub New()
        Me.New(Garrofen.Shared.AppDependencyResolver.Current.GetService(Of ICostsController)(), Garrofen.Shared.AppDependencyResolver.Current.GetService(Of IExtraKostenController)())
    End Sub
End Class
