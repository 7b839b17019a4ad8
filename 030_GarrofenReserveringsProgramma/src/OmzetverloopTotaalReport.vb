Imports Garrofen.Business.Interfaces

''' <summary>
''' The course of OmzetverloopReport for the extra costs: cost revenue per week, running total,
''' against last year.
''' </summary>
Public Class OmzetverloopTotaalReport
    Inherits OmzetverloopReport

    Public Sub New(reportController As IReportController, accommodationController As IAccommodationController)
        MyBase.New(reportController, accommodationController)
        lblHeader.Text = "Extra kosten verloop"
    End Sub

    Protected Overrides Function Kolommen() As String()
        Return {"Weeknummer", "Cost", "CostRunningTotal", "CostLastYear", "CostRunningTotalLastYear"}
    End Function
End Class
