Partial Class EigenarenEigenGebruikReport
    Private Sub InitializeComponent()
        lblHeader = New DevExpress.XtraReports.UI.XRLabel() With {.Text = My.Resources.ControllerStrings.EigenGebruik}
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        ReportKolommen.Opzet(Me, lblHeader, Detail)
        ReportKolommen.VoegToe(Detail, "Groep", "Accommodatie", "Klantnaam", "Aankomstdatum", "Vertrekdatum", "AantalNachten")
    End Sub

    Friend WithEvents lblHeader As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
End Class
