''' <summary>
''' Totals per extra cost under a reservations list; its data source (a list of KostenTotalen)
''' is set by the main report before it prints.
''' </summary>
Public Class KostenSubReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        Dim detail As New DevExpress.XtraReports.UI.DetailBand With {.Name = "Detail"}
        Bands.Add(detail)
        ReportKolommen.VoegToe(detail, "Kosten", "Aantal")
    End Sub
End Class
