' Builds a designer-laid-out component. The constructor runs the base constructor, then
' InitializeComponent, and the calendar day-cell drawing handler does nothing.
Imports DevExpress.Office.Utils
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraScheduler.Reporting
Imports DevExpress.XtraReports.UI
Imports DevExpress.Utils

Public Class PrintBezetting
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()

    End Sub

    Private Sub CalendarControl1_CustomDrawDayNumberCell(sender As Object, e As DevExpress.XtraEditors.Calendar.CustomDrawDayNumberCellEventArgs)

    End Sub
End Class
