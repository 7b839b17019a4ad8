<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintBezetting
    Inherits DevExpress.XtraScheduler.Reporting.XtraSchedulerReport

    'XtraReport overrides dispose to clean up the component list.
    <Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: the following procedure is required by the Designer
    'It can be modified using the Designer.  
    'Do not modify it using the code editor.
    <Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.ResourceInfo1 = New DevExpress.XtraScheduler.Reporting.ResourceInfo()
        Me.TimelineCells1 = New DevExpress.XtraScheduler.Reporting.TimelineCells()
        Me.ReportTimelineView1 = New DevExpress.XtraScheduler.Reporting.ReportTimelineView()
        Me.ReportWeekView1 = New DevExpress.XtraScheduler.Reporting.ReportWeekView()
        Me.ReportMonthView1 = New DevExpress.XtraScheduler.Reporting.ReportMonthView()
        Me.FullWeek1 = New DevExpress.XtraScheduler.Reporting.FullWeek()
        Me.ReportDayView1 = New DevExpress.XtraScheduler.Reporting.ReportDayView()
        CType(Me.ReportTimelineView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportWeekView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportMonthView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReportDayView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.FullWeek1, Me.ResourceInfo1, Me.TimelineCells1})
        Me.Detail.HeightF = 994.7917!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'ResourceInfo1
        '
        Me.ResourceInfo1.LocationFloat = New DevExpress.Utils.PointFloat(66.25001!, 10.00001!)
        Me.ResourceInfo1.Name = "ResourceInfo1"
        Me.ResourceInfo1.SizeF = New System.Drawing.SizeF(550.7501!, 50.0!)
        Me.ResourceInfo1.TimeCells = Me.TimelineCells1
        '
        'TimelineCells1
        '
        Me.TimelineCells1.LocationFloat = New DevExpress.Utils.PointFloat(692.9169!, 0!)
        Me.TimelineCells1.Name = "TimelineCells1"
        Me.TimelineCells1.SizeF = New System.Drawing.SizeF(19.49984!, 10.41667!)
        Me.TimelineCells1.View = Me.ReportTimelineView1
        Me.TimelineCells1.Visible = False
        '
        'ReportTimelineView1
        '
        Me.ReportTimelineView1.VisibleIntervalCount = 365
        '
        'ReportWeekView1
        '
        '
        'ReportMonthView1
        '
        '
        'FullWeek1
        '
        Me.FullWeek1.LocationFloat = New DevExpress.Utils.PointFloat(10.00001!, 78.125!)
        Me.FullWeek1.Name = "FullWeek1"
        Me.FullWeek1.SizeF = New System.Drawing.SizeF(521.875!, 307.2917!)
        Me.FullWeek1.View = Me.ReportMonthView1
        '
        'ReportDayView1
        '
        '
        'PrintBezetting
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail})
        Me.PageHeight = 1169
        Me.PageWidth = 827
        Me.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.Version = "10.2"
        Me.Views.AddRange(New DevExpress.XtraScheduler.Reporting.ReportViewBase() {Me.ReportTimelineView1, Me.ReportWeekView1, Me.ReportMonthView1, Me.ReportDayView1})
        CType(Me.ReportTimelineView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportWeekView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportMonthView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReportDayView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents ReportTimelineView1 As DevExpress.XtraScheduler.Reporting.ReportTimelineView
    Friend WithEvents ReportWeekView1 As DevExpress.XtraScheduler.Reporting.ReportWeekView
    Friend WithEvents ResourceInfo1 As DevExpress.XtraScheduler.Reporting.ResourceInfo
    Friend WithEvents TimelineCells1 As DevExpress.XtraScheduler.Reporting.TimelineCells
    Friend WithEvents FullWeek1 As DevExpress.XtraScheduler.Reporting.FullWeek
    Friend WithEvents ReportMonthView1 As DevExpress.XtraScheduler.Reporting.ReportMonthView
    Friend WithEvents ReportDayView1 As DevExpress.XtraScheduler.Reporting.ReportDayView

End Class
