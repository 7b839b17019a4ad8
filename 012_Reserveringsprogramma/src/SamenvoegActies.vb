''' <summary>
''' Report of the customer merge (KlantenSamenvoegen): one row per merge action, its DataSource the
''' list of MergeAction that KlantLijstController.MergeKlanten returns.
''' </summary>
Public Class SamenvoegActies
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        ' One line per action, its text the action (a customer removed, an invoice to re-address).
        Dim actie As New DevExpress.XtraReports.UI.XRLabel With {.WidthF = 650, .HeightF = 23}
        actie.ExpressionBindings.Add(New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Actie]"))
        Dim regel As New DevExpress.XtraReports.UI.DetailBand With {.HeightF = 23}
        regel.Controls.Add(actie)
        Bands.Add(regel)
    End Sub
End Class
