Partial Class repAantalVerhuringen
    Private Sub InitializeComponent()
        Dim pageHeader As New DevExpress.XtraReports.UI.PageHeaderBand With {.Name = "PageHeader"}
        pageHeader.Controls.Add(New DevExpress.XtraReports.UI.XRLabel With {.Name = "lblHeader", .Text = "Aantal verhuringen", .SizeF = New SizeF(600, 25)})
        Detail = New DevExpress.XtraReports.UI.DetailBand With {.Name = "Detail"}
        Dim x As Single = 0
        For Each veld In {"Accommodatie", "Aantal"}
            Dim label As New DevExpress.XtraReports.UI.XRLabel With {.Name = "lbl" & veld, .LocationFloat = New DevExpress.Utils.PointFloat(x, 0), .SizeF = New SizeF(200, 15)}
            label.ExpressionBindings.Add(New DevExpress.XtraReports.UI.ExpressionBinding("Text", "[" & veld & "]"))
            Detail.Controls.Add(label)
            x += 200
        Next
        Bands.AddRange(New DevExpress.XtraReports.UI.Band() {pageHeader, Detail})
    End Sub

    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
End Class
