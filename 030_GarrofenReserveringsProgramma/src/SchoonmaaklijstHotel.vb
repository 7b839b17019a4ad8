' Builds the hotel cleaning list over a period. The constructor stores the report and extra-cost
' controllers, loads the layout and declares the parameters. Before the parameter dialog shows,
' the extra-cost controller supplies the choices for Groep. On data demand, the chosen group
' becomes a list and all values go to GetSchoonmaaklijstHotelReport. The parameterless constructor
' resolves both controllers.
Imports DevExpress.XtraReports.Parameters
Imports Garrofen.Business.Interfaces

''' <summary>
''' Hotel cleaning list per room over a period: arrivals, departures, current occupancy and nights
''' left, with a full clean every Interval nights of a stay.
''' </summary>
Public Class SchoonmaaklijstHotel
    Inherits GarrofenReport
    Implements ISetReportParameters

    Private _reportController As IReportController
    Private _extraKostenController As IExtraKostenController

    Public Sub New(reportController As IReportController, extraKostenController As IExtraKostenController)
        _reportController = reportController
        _extraKostenController = extraKostenController
        InitializeComponent()
        SetParameters()
    End Sub

    Public Sub SetParameters() Implements ISetReportParameters.SetParameters
        Parameters.Clear()
        ReportKolommen.VraagPeriode(Me)
        ' Vraag takes the type from the default, so Interval is an Integer starting at 3, the
        ' flags are Booleans and Groep is a String with an empty default.
        ReportKolommen.Vraag(Me, "Interval", "Interval", 3)
        ReportKolommen.Vraag(Me, "MetVerblijf", "Met verblijf", True)
        ReportKolommen.Vraag(Me, "OpVertrek", My.Resources.ControllerStrings.Vertrek, True)
        ReportKolommen.Vraag(Me, "OpAankomst", My.Resources.ControllerStrings.Aankomst, True)
        ReportKolommen.Vraag(Me, "Groep", "Groep", "")
        ReportKolommen.Vraag(Me, "MetBlokkeringen", My.Resources.ControllerStrings.Blokkering, False)
    End Sub

    ''' <summary>
    ''' This runs each time the dialog is about to show, so the Groep choices are the distinct
    ''' non-empty cost groups at that moment.
    ''' </summary>
    Private Sub SchoonmaaklijstHotel_ParametersRequestBeforeShow(sender As Object, e As ParametersRequestEventArgs) Handles Me.ParametersRequestBeforeShow
        ReportKolommen.VraagKostenGroep(e, _extraKostenController)
    End Sub

    Private Sub SchoonmaaklijstHotel_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        Dim groep As String = Parameters("Groep").Value
        ' An unset or empty group gives an empty list, and a chosen group "A" gives the list
        ' {"A"}. The controller always receives a list, never a single string.
        Dim groepen = If(String.IsNullOrEmpty(groep), New List(Of String), New List(Of String) From {groep})
        DataSource = _reportController.GetSchoonmaaklijstHotelReport(Parameters("DatumVanaf").Value, Parameters("DatumTotEnMet").Value, Parameters("Interval").Value, Parameters("MetVerblijf").Value, Parameters("OpVertrek").Value, Parameters("OpAankomst").Value, groepen, Parameters("MetBlokkeringen").Value)
    End Sub
    ''' <summary>
    ''' Without arguments (report designer, GetReportRequestHandler): the services from the resolver.
    ''' </summary>
    Public Sub New()
        Me.New(Garrofen.Shared.AppDependencyResolver.Current.GetService(Of IReportController)(), Garrofen.Shared.AppDependencyResolver.Current.GetService(Of IExtraKostenController)())
    End Sub
End Class
