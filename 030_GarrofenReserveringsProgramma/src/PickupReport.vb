Imports Garrofen.Business.Interfaces

''' <summary>
''' Pick-up per unit group and day of stay: nights and revenue booked by the reference dates and
''' those booked within the reference range (pick-up), with occupation.
''' </summary>
Public Class PickupReport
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
        ReportKolommen.Vraag(Me, "PeildatumVanaf", "Peildatum " & My.Resources.ControllerStrings.Vanaf, Date.Now.Date.AddDays(-7))
        ReportKolommen.Vraag(Me, "PeildatumTotEnMet", "Peildatum " & My.Resources.ControllerStrings.TotEnMet, Date.Now.Date)
        ReportKolommen.VraagPeriode(Me)
        ReportKolommen.Vraag(Me, "AlleenPickup", "Alleen pickup", False)
        ReportKolommen.Vraag(Me, "MetAnnuleringen", "Met annuleringen", False)
    End Sub

    Private Sub PickupReport_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        Dim pickups = _reportController.GetPickup(Parameters("PeildatumVanaf").Value, Parameters("PeildatumTotEnMet").Value, Parameters("DatumVanaf").Value, Parameters("DatumTotEnMet").Value, Parameters("AlleenPickup").Value, Parameters("MetAnnuleringen").Value)
        DataSource = pickups.SelectMany(Function(p) p.Pickups.Select(Function(d) New With {p.GroepNaam, d.Year, d.Month, d.Day, d.RentNights, d.RentNightsPickup, d.Occupation, d.Revenue, d.RevenuePickup})).ToList()
    End Sub
    ''' <summary>
    ''' Without arguments (report designer, GetReportRequestHandler): the services from the resolver.
    ''' </summary>
    Public Sub New()
        Me.New(Garrofen.Shared.AppDependencyResolver.Current.GetService(Of IReportController)())
    End Sub
End Class
