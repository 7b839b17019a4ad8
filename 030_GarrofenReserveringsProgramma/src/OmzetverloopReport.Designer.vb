Partial Class OmzetverloopReport
    Private Sub InitializeComponent()
        lblHeader = New DevExpress.XtraReports.UI.XRLabel() With {.Text = Garrofen.Dto.Resources.ResourceStrings.Omzetverloop}
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        ReportKolommen.Opzet(Me, lblHeader, Detail)
        ReportKolommen.VoegToe(Detail, Kolommen())
    End Sub

    Friend WithEvents lblHeader As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
End Class
