' Builds a cleaning status report for a single day. The constructor stores the report controller,
' loads the layout and declares three parameters, and on data demand their values go unchanged to
' GetSchoonmaaklijstAccommodaties.
Imports Garrofen.Business.Interfaces

''' <summary>
''' Cleaning status of every unit on one day, with the stay that last left, is there or comes next.
''' </summary>
Public Class SchoonmaakReportStatus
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
        ' A single date defaulting to today rather than a period, because the status covers one
        ' day.
        ReportKolommen.Vraag(Me, "Datum", My.Resources.ControllerStrings.Datum, Date.Now.Date)
        ReportKolommen.Vraag(Me, "Inclusiefstatusreservering", My.Resources.ControllerStrings.MetStatusReservering, False)
        ReportKolommen.Vraag(Me, "VerbergBlokkeringen", "Blokkeringen verbergen", False)
    End Sub

    Private Sub SchoonmaakReportStatus_DataSourceDemanded(sender As Object, e As EventArgs) Handles Me.DataSourceDemanded
        DataSource = _reportController.GetSchoonmaaklijstAccommodaties(Parameters("Datum").Value, Parameters("Inclusiefstatusreservering").Value, Parameters("VerbergBlokkeringen").Value)
    End Sub
End Class
