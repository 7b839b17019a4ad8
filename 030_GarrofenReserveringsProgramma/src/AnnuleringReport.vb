' Defines a report class whose constructor only runs InitializeComponent before use.
Imports DevExpress.XtraReports.UI

Public Class AnnuleringReport

    Public Sub New()

        InitializeComponent()

    End Sub

End Class
