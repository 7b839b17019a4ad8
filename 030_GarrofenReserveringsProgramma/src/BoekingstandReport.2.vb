' Sets up the report's bar chart and the editors for its group parameters. Before printing, the
' chart gets four bar series the first time only. Current-year rent and owner values stack in one
' bar and last year's in a second bar beside it, for each Naam. In the parameter dialog, each
' parameter named after the ID of a group in _groups gets a checkbox editor.
Imports Garrofen.Data.Models
Imports Garrofen.Dto

Partial Public Class BoekingstandReport
    Inherits GarrofenReport
    Implements ISetReportParameters

    ''' <summary>
    ''' Chart whose series are built in code in BeforePrint rather than in the designer.
    ''' </summary>
    Friend WithEvents XrChart1 As DevExpress.XtraReports.UI.XRChart

    Private Sub BoekingstandReport_BeforePrint(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.BeforePrint

        ' Without this guard, a second BeforePrint would add the four series again and then
        ' configure only the first match of each name.
        If XrChart1.Series.Count = 0 Then

            ' Series are fetched below by these resource-string names, so the four strings must
            ' differ.
            XrChart1.Series.Add(Resources.ResourceStrings.RentLastYear, DevExpress.XtraCharts.ViewType.SideBySideStackedBar)
            XrChart1.Series.Add(Resources.ResourceStrings.OwnersLastYear, DevExpress.XtraCharts.ViewType.SideBySideStackedBar)
            XrChart1.Series.Add(Resources.ResourceStrings.Rent, DevExpress.XtraCharts.ViewType.SideBySideStackedBar)
            XrChart1.Series.Add(Resources.ResourceStrings.Owners, DevExpress.XtraCharts.ViewType.SideBySideStackedBar)

            With XrChart1.Series(Resources.ResourceStrings.Rent)

                .LabelsVisibility = DevExpress.Utils.DefaultBoolean.False
                .ArgumentDataMember = "Naam"
                .ValueDataMembers.AddRange(New String() {"HuurOmzet"})
                ' Labels are hidden, but this pattern formats values as currency with no decimals,
                ' e.g. 1234.6 becomes 1,235 with the culture's symbol.
                .Label.TextPattern = "{VP:c0}"
                .Label.ResolveOverlappingMode = DevExpress.XtraCharts.ResolveOverlappingMode.Default

                ' The cast holds because the series was created with the SideBySideStackedBar view
                ' type.
                Dim vi As DevExpress.XtraCharts.SideBySideStackedBarSeriesView
                vi = .View
                ' Series that share a StackedGroup form one bar. For example, HuurOmzet 1000 and
                ' HuurEigenaren 400 give a bar of 1400 for that Naam.
                vi.StackedGroup = 0

            End With

            With XrChart1.Series(Resources.ResourceStrings.Owners)

                .LabelsVisibility = DevExpress.Utils.DefaultBoolean.False
                .ArgumentDataMember = "Naam"
                .ValueDataMembers.AddRange(New String() {"HuurEigenaren"})
                .Label.TextPattern = "{VP:c0}"
                .Label.ResolveOverlappingMode = DevExpress.XtraCharts.ResolveOverlappingMode.Default


                Dim vi As DevExpress.XtraCharts.SideBySideStackedBarSeriesView
                vi = .View
                vi.StackedGroup = 0

            End With

            With XrChart1.Series(Resources.ResourceStrings.RentLastYear)

                .LabelsVisibility = DevExpress.Utils.DefaultBoolean.False
                .ArgumentDataMember = "Naam"
                .ValueDataMembers.AddRange(New String() {"HuurOmzetVorigJaar"})
                .Label.TextPattern = "{VP:c0}"
                .Label.ResolveOverlappingMode = DevExpress.XtraCharts.ResolveOverlappingMode.Default


                Dim vi As DevExpress.XtraCharts.SideBySideStackedBarSeriesView
                vi = .View
                ' Group 1 keeps last year's bar separate from and beside the current-year bar.
                vi.StackedGroup = 1

            End With

            With XrChart1.Series(Resources.ResourceStrings.OwnersLastYear)

                .LabelsVisibility = DevExpress.Utils.DefaultBoolean.False
                .ArgumentDataMember = "Naam"
                .ValueDataMembers.AddRange(New String() {"HuurEigenarenVorigJaar"})
                .Label.TextPattern = "{VP:c0}"
                .Label.ResolveOverlappingMode = DevExpress.XtraCharts.ResolveOverlappingMode.Default

                Dim vi As DevExpress.XtraCharts.SideBySideStackedBarSeriesView
                vi = .View
                vi.StackedGroup = 1

            End With

        End If

    End Sub


    Private Sub BoekingstandReport_ParametersRequestBeforeShow(sender As Object, e As DevExpress.XtraReports.Parameters.ParametersRequestEventArgs) Handles Me.ParametersRequestBeforeShow

        For Each p As DevExpress.XtraReports.Parameters.ParameterInfo In e.ParametersInformation
            For Each r As ReserveringGroep In _groups
                ' Compares the parameter name with the group ID as text. If two groups have the
                ' same ID, the later one sets the editor.
                If p.Parameter.Name = r.ID.ToString() Then
                    p.Editor = New DevExpress.XtraEditors.CheckEdit With {
                            .Text = ""
                        }
                    ' The tag holds the group ID the checkbox belongs to.
                    p.Editor.Tag = r.ID
                End If
            Next

        Next

    End Sub


End Class
