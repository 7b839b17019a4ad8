' Imports the DevExpress XtraReports namespace and declares an empty OrderReport class.
Imports DevExpress.XtraReports.UI

Public Class OrderReport
End Class
