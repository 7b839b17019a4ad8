Imports Garrofen.Business.Interfaces

''' <summary>
''' The outstanding costs of KostenUitstaandReport, counted per day by the newer
''' GetOutstandingCostsV2 (no group chosen: the costs without a group).
''' </summary>
Public Class KostenUitstaandReportV2
    Inherits KostenUitstaandReport

    Public Sub New(costsController As ICostsController, extraKostenController As IExtraKostenController)
        MyBase.New(costsController, extraKostenController)
    End Sub

    Protected Overrides Function Uitstaand(vanaf As Date, totEnMet As Date, groep As String) As IEnumerable
        Dim groepen = If(String.IsNullOrEmpty(groep), New List(Of String), New List(Of String) From {groep})
        Return _costsController.GetOutstandingCostsV2(vanaf, totEnMet, groepen).SelectMany(Function(dag) dag.OutstandingCosts).ToList()
    End Function
    ''' <summary>
    ''' Without arguments (report designer, GetReportRequestHandler): the services from the resolver.
    ''' </summary>
    Public Sub New()
        Me.New(Garrofen.Shared.AppDependencyResolver.Current.GetService(Of ICostsController)(), Garrofen.Shared.AppDependencyResolver.Current.GetService(Of IExtraKostenController)())
    End Sub
End Class
