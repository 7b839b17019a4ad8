''' <summary>
''' Lays out the list reports that have no designer layout of their own: one label per field,
''' side by side, each printing that field of the current row.
''' </summary>
Friend Module ReportKolommen
    Friend Sub VoegToe(band As DevExpress.XtraReports.UI.Band, ParamArray velden() As String)
        Dim x As Single = 0
        For Each veld In velden
            Dim label As New DevExpress.XtraReports.UI.XRLabel With {.Name = "lbl" & veld.Replace(".", ""), .LocationFloat = New DevExpress.Utils.PointFloat(x, 0), .SizeF = New SizeF(110, 15)}
            label.ExpressionBindings.Add(New DevExpress.XtraReports.UI.ExpressionBinding("Text", "[" & veld & "]"))
            band.Controls.Add(label)
            x += 110
        Next
    End Sub

    ''' <summary>
    ''' The page header with the report's title label, and the detail band.
    ''' </summary>
    Friend Sub Opzet(report As DevExpress.XtraReports.UI.XtraReport, header As DevExpress.XtraReports.UI.XRLabel, detail As DevExpress.XtraReports.UI.DetailBand)
        Dim pageHeader As New DevExpress.XtraReports.UI.PageHeaderBand With {.Name = "PageHeader"}
        header.Name = "lblHeader"
        header.SizeF = New SizeF(600, 25)
        pageHeader.Controls.Add(header)
        detail.Name = "Detail"
        report.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {pageHeader, detail})
    End Sub
End Module
