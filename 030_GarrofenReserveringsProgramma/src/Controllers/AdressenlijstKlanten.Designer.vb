Namespace Controllers
    Partial Class AdressenlijstKlanten
        Private Sub InitializeComponent()
            lblHeader = New DevExpress.XtraReports.UI.XRLabel()
            Detail = New DevExpress.XtraReports.UI.DetailBand()
            ReportKolommen.Opzet(Me, lblHeader, Detail)
            ReportKolommen.VoegToe(Detail, "Code", "Contactpersoon", "Adres", "Postcode", "Woonplaats", "Land", "TelefoonThuis", "Email")
        End Sub

        Friend WithEvents lblHeader As DevExpress.XtraReports.UI.XRLabel
        Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    End Class
End Namespace
