Imports Garrofen.Business.Interfaces
Imports Garrofen.Business.Interfaces.Models.Reports

''' <summary>
''' Occupancy per unit group over a period (days let of all days, actual against theoretical rent),
''' with the park's total as the last row.
''' </summary>
Public Class Bezettingsgraad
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

    Private Sub Bezettingsgraad_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        Dim totaal = _reportController.GetBezettingsgraad(Parameters("DatumVanaf").Value, Parameters("DatumTotEnMet").Value, Parameters("Inclusiefstatusreservering").Value, New List(Of Integer), My.Resources.ControllerStrings.Vanaf, False)
        totaal.Omschrijving = If(totaal.Omschrijving, Garrofen.Dto.Resources.ResourceStrings.Total)
        DataSource = totaal.Groepen.Cast(Of BezettingsgraadBase).Concat({totaal}).ToList()
    End Sub
End Class
