' Shows the owners' revenue per unit over a period: rent, extras and commission per stay. The
' constructor builds the period, the three status switches and the unit choice. Before the
' parameter panel opens, the unit choice gets a list of the accommodations with "all" in front.
' When data is demanded, all these values go to the report controller, and its per-unit groups are
' flattened into one row per stay.
Imports DevExpress.XtraReports.Parameters
Imports Garrofen.Business.Interfaces

''' <summary>
''' The owners' revenue per unit over a period: rent, extras and commission of each stay with the
''' chosen statuses, for one unit (Accommodatie) or all (0).
''' </summary>
Public Class EigenarenOmzetReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    Private _reportController As IReportController
    Private _accommodationController As IAccommodationController

    Public Sub New(reportController As IReportController, accommodationController As IAccommodationController)
        _reportController = reportController
        _accommodationController = accommodationController
        InitializeComponent()
        SetParameters()
    End Sub

    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        Parameters.Clear()
        ReportKolommen.VraagPeriode(Me)
        ' Status switches: reservations off by default, confirmations and invoices on; all three
        ' go to the controller.
        ReportKolommen.Vraag(Me, "Reserveringen", My.Resources.ControllerStrings.Reserveringen, False)
        ReportKolommen.Vraag(Me, "Bevestigingen", My.Resources.ControllerStrings.Bevestigingen, True)
        ReportKolommen.Vraag(Me, "Facturen", My.Resources.ControllerStrings.Facturen, True)
        ' 0 stands for all accommodations, matching the first lookup entry.
        ReportKolommen.Vraag(Me, "Accommodatie", My.Resources.ControllerStrings.Accommodatie, 0)
    End Sub

    Private Sub EigenarenOmzetReport_ParametersRequestBeforeShow(sender As Object, e As ParametersRequestEventArgs) Handles Me.ParametersRequestBeforeShow
        ' Only the Accommodatie parameter gets a lookup; the list is rebuilt each time the panel
        ' is about to show, so new accommodations appear.
        For Each parameterInfo In e.ParametersInformation.Where(Function(p) p.Parameter.Name = "Accommodatie")
            Dim lookUpSettings As New StaticListLookUpSettings
            lookUpSettings.LookUpValues.Add(New LookUpValue(0, Garrofen.Dto.Resources.ResourceStrings.AllAccommodations))
            For Each accommodatie In _accommodationController.GetAccommodations(True)
                ' Item1 is the ID stored as the value, Item2 the name shown.
                lookUpSettings.LookUpValues.Add(New LookUpValue(accommodatie.Item1, accommodatie.Item2))
            Next
            parameterInfo.Parameter.LookUpSettings = lookUpSettings
        Next
    End Sub

    Private Sub EigenarenOmzetReport_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        ' 0 becomes Nothing so the controller does not filter on a unit, while any other value,
        ' e.g. 12, is passed on as 12.
        Dim accommodatie As Integer = Parameters("Accommodatie").Value
        Dim omzet = _reportController.GetOmzetlijstEigenarenReport(Parameters("DatumVanaf").Value, Parameters("DatumTotEnMet").Value, Parameters("Reserveringen").Value, Parameters("Bevestigingen").Value, Parameters("Facturen").Value, If(accommodatie = 0, Nothing, CType(accommodatie, Integer?)))
        ' Flattened to one row per stay, repeating the accommodation of its group.
        DataSource = omzet.SelectMany(Function(a) a.Items.Select(Function(i) New With {a.Accommodatie, i.Reserveringnummer, i.Gast, i.Aankomstdatum, i.Vertrekdatum, i.HuurOmzet, i.ExtraOmzet, i.ProvisieBedrag})).ToList()
    End Sub
    ''' <summary>
    ''' Without arguments (report designer, GetReportRequestHandler): the services from the resolver.
    ''' </summary>
    Public Sub New()
        Me.New(Garrofen.Shared.AppDependencyResolver.Current.GetService(Of IReportController)(), Garrofen.Shared.AppDependencyResolver.Current.GetService(Of IAccommodationController)())
    End Sub
End Class
