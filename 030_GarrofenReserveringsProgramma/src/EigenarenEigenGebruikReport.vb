' Lists the owners' own-use stays per unit group over a chosen period. The constructor sets up the
' period parameters, and on DataSourceDemanded the report reads them back, puts them in the header
' and asks the report controller for groups limited to reservations, confirmations and invoices.
' Each group is then flattened into one row per stay.
Imports Garrofen.Business.Interfaces
Imports Garrofen.Data.Models

''' <summary>
''' The owners' own stays per unit group over a period (reservations, confirmations and invoices).
''' </summary>
Public Class EigenarenEigenGebruikReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    Private _reportController As IReportController

    Public Sub New(reportController As IReportController)
        _reportController = reportController
        InitializeComponent()
        ' Runs from the constructor so the period parameters exist before the viewer asks for
        ' them.
        SetParameters()
    End Sub

    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        ' Cleared first so a repeated call does not add the period parameters twice.
        Parameters.Clear()
        ReportKolommen.VraagPeriode(Me)
    End Sub

    Private Sub EigenarenEigenGebruikReport_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        Dim vanaf As Date = Parameters("DatumVanaf").Value
        Dim totEnMet As Date = Parameters("DatumTotEnMet").Value
        lblHeader.Text = String.Format(Garrofen.Dto.Resources.ResourceStrings.EigenGebruikEigenarenX0DdMMYyyyX1DdMMYyyy, vanaf.ToString("dd-MM-yyyy"), totEnMet.ToString("dd-MM-yyyy"))
        ' Only these three statuses are counted.
        Dim groepen = _reportController.GetEigenGebruikGroep(vanaf, totEnMet, New List(Of ReserveringStatus) From {ReserveringStatus.Reservering, ReserveringStatus.Bevestiging, ReserveringStatus.Factuur})
        ' One row per stay, each carrying its group's name; the anonymous type's property names
        ' are the fields the layout binds to.
        DataSource = groepen.SelectMany(Function(g) g.Items.Select(Function(i) New With {g.Groep, i.Accommodatie, i.Klantnaam, i.Aankomstdatum, i.Vertrekdatum, i.AantalNachten})).ToList()
    End Sub
    ''' <summary>
    ''' Without arguments (report designer, GetReportRequestHandler): the services from the resolver.
    ''' </summary>
    Public Sub New()
        Me.New(Garrofen.Shared.AppDependencyResolver.Current.GetService(Of IReportController)())
    End Sub
End Class
