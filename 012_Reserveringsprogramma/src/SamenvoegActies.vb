''' <summary>
''' Report of the customer merge (KlantenSamenvoegen): one row per merge action, its DataSource the
''' list of MergeAction that KlantLijstController.MergeKlanten returns.
''' </summary>
Public Class SamenvoegActies
    Inherits DevExpress.XtraReports.UI.XtraReport
End Class
