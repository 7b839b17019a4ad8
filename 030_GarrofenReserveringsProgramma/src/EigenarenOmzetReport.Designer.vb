Partial Class EigenarenOmzetReport
    Private Sub InitializeComponent()
        lblHeader = New DevExpress.XtraReports.UI.XRLabel() With {.Text = "Omzet eigenaren"}
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        ReportKolommen.Opzet(Me, lblHeader, Detail)
        ReportKolommen.VoegToe(Detail, "Accommodatie", "Reserveringnummer", "Gast", "Aankomstdatum", "Vertrekdatum", "HuurOmzet", "ExtraOmzet", "ProvisieBedrag")
    End Sub

    Friend WithEvents lblHeader As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
End Class
