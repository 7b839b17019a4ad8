Partial Class WisselReport
    Private Sub InitializeComponent()
        lblHeader = New DevExpress.XtraReports.UI.XRLabel() With {.Text = Garrofen.Dto.Resources.ResourceStrings.Wissel}
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        ReportKolommen.Opzet(Me, lblHeader, Detail)
        ReportKolommen.VoegToe(Detail, "Accommodatie", "Vertrek", "KlantVertrek", "Aankomst", "KlantAankomst")
    End Sub

    Friend WithEvents lblHeader As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
End Class
