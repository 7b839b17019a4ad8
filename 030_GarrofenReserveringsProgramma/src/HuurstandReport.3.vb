' Before the report's parameter panel is shown, each parameter named after an ID in _groups gets a
' caption-less check box tagged with that ID.
Imports Garrofen.Data.Models
Imports DevExpress.XtraEditors

Partial Public Class HuurstandReport
    Inherits GarrofenReport
    Implements ISetReportParameters


    Private Sub BoekingstandReport_ParametersRequestBeforeShow(sender As Object, e As DevExpress.XtraReports.Parameters.ParametersRequestEventArgs) Handles Me.ParametersRequestBeforeShow
        For Each parInfo In e.ParametersInformation
            For Each group In _groups
                ' Matching compares against the ID's string form, so a parameter only gets a check
                ' box if its name equals group.ID.ToString exactly.
                If parInfo.Parameter.Name = group.ID.ToString Then
                    parInfo.Editor = New CheckEdit() With {.Text = ""}
                    parInfo.Editor.Tag = group.ID
                End If
            Next
        Next
    End Sub

End Class
