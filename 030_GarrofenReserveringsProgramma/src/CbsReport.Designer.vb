Partial Class CbsReport
    Private Sub InitializeComponent()
        lblHeader = New DevExpress.XtraReports.UI.XRLabel() With {.Text = Garrofen.Dto.Resources.ResourceStrings.CBSReportHeader}
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        ReportKolommen.Opzet(Me, lblHeader, Detail)
        ReportKolommen.VoegToe(Detail, "Land", "AantalPersonen", "AantalOvernachtingen", "HuisjesOvernachtingen")
    End Sub

    Friend WithEvents lblHeader As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
End Class
