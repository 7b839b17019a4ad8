Partial Class PickupReport
    Private Sub InitializeComponent()
        lblHeader = New DevExpress.XtraReports.UI.XRLabel() With {.Text = Garrofen.Dto.Resources.ResourceStrings.Pickup}
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        ReportKolommen.Opzet(Me, lblHeader, Detail)
        ReportKolommen.VoegToe(Detail, "GroepNaam", "Year", "Month", "Day", "RentNights", "RentNightsPickup", "Occupation", "Revenue", "RevenuePickup")
    End Sub

    Friend WithEvents lblHeader As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
End Class
