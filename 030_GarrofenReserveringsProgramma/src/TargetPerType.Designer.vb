Partial Class TargetPerType
    Private Sub InitializeComponent()
        lblHeader = New DevExpress.XtraReports.UI.XRLabel() With {.Text = Garrofen.Dto.Resources.ResourceStrings.TargetsForType}
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        ReportKolommen.Opzet(Me, lblHeader, Detail)
        ReportKolommen.VoegToe(Detail, "Groepnaam", "Totaal.Totaal", "Totaal.Target", "Totaal.TargetTodoBedrag", "Totaal.TargetTodoIndex")
    End Sub

    Friend WithEvents lblHeader As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
End Class
