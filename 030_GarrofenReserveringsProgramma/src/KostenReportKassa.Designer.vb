<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class KostenReportKassa
	Inherits GarrofenReport

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            DirectCast(_reserveringlijstPlaceholderHelper, IDisposable).Dispose()
            DirectCast(_reportController, IDisposable).Dispose()
            DirectCast(_extraKostenController, IDisposable).Dispose()
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim XrSummary1 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
		Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
		Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
		Me.XrTable1 = New DevExpress.XtraReports.UI.XRTable()
		Me.XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
		Me.XrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell()
		Me.XrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell()
		Me.XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
		Me.XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
		Me.XrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell()
		Me.lblHeader = New DevExpress.XtraReports.UI.XRLabel()
		Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
		Me.XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
		Me.XrPageInfo2 = New DevExpress.XtraReports.UI.XRPageInfo()
		Me.XrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
		Me.TopMarginBand1 = New DevExpress.XtraReports.UI.TopMarginBand()
		Me.BottomMarginBand1 = New DevExpress.XtraReports.UI.BottomMarginBand()
		Me.XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
		Me.XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
		Me.XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
		Me.DetailReport = New DevExpress.XtraReports.UI.DetailReportBand()
		Me.Detail1 = New DevExpress.XtraReports.UI.DetailBand()
		Me.XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
		Me.XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
		Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
		Me.XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
		Me.ReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand()
		Me.XrLabel16 = New DevExpress.XtraReports.UI.XRLabel()
		CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
		'
		'Detail
		'
		Me.Detail.HeightF = 0.0!
		Me.Detail.Name = "Detail"
		Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
		Me.Detail.SortFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("ReserveringRegels.ExtraKosten.Code", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending), New DevExpress.XtraReports.UI.GroupField("Aankomstdatum", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
		Me.Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
		'
		'PageHeader
		'
		Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable1, Me.lblHeader})
		Me.PageHeader.HeightF = 55.54169!
		Me.PageHeader.Name = "PageHeader"
		Me.PageHeader.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
		Me.PageHeader.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
		'
		'XrTable1
		'
		Me.XrTable1.Font = New DevExpress.Drawing.DXFont("Arial", 9.75!)
		Me.XrTable1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 38.54169!)
		Me.XrTable1.Name = "XrTable1"
		Me.XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow1})
		Me.XrTable1.SizeF = New System.Drawing.SizeF(627.0001!, 17.0!)
		Me.XrTable1.StylePriority.UseFont = False
		'
		'XrTableRow1
		'
		Me.XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell6, Me.XrTableCell5, Me.XrTableCell1, Me.XrTableCell2, Me.XrTableCell3})
		Me.XrTableRow1.Name = "XrTableRow1"
		Me.XrTableRow1.Weight = 1.0R
		'
		'XrTableCell6
		'
		Me.XrTableCell6.Font = New DevExpress.Drawing.DXFont("Arial", 9.75!, DevExpress.Drawing.DXFontStyle.Bold)
		Me.XrTableCell6.Name = "XrTableCell6"
		Me.XrTableCell6.StylePriority.UseFont = False
		Me.XrTableCell6.Text = "Kosten"
		Me.XrTableCell6.Weight = 0.8221689471058473R
		'
		'XrTableCell5
		'
		Me.XrTableCell5.Font = New DevExpress.Drawing.DXFont("Arial", 9.75!, DevExpress.Drawing.DXFontStyle.Bold)
		Me.XrTableCell5.Name = "XrTableCell5"
		Me.XrTableCell5.StylePriority.UseFont = False
		Me.XrTableCell5.StylePriority.UseTextAlignment = False
		Me.XrTableCell5.Text = "Omschrijving"
		Me.XrTableCell5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
		Me.XrTableCell5.Weight = 1.2052632784147588R
		'
		'XrTableCell1
		'
		Me.XrTableCell1.Font = New DevExpress.Drawing.DXFont("Arial", 9.75!, DevExpress.Drawing.DXFontStyle.Bold)
		Me.XrTableCell1.Name = "XrTableCell1"
		Me.XrTableCell1.StylePriority.UseFont = False
		Me.XrTableCell1.StylePriority.UseTextAlignment = False
		Me.XrTableCell1.Text = "Factuurnummer"
		Me.XrTableCell1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
		Me.XrTableCell1.Weight = 0.7312105695533142R
		'
		'XrTableCell2
		'
		Me.XrTableCell2.Font = New DevExpress.Drawing.DXFont("Arial", 9.75!, DevExpress.Drawing.DXFontStyle.Bold)
		Me.XrTableCell2.Multiline = True
		Me.XrTableCell2.Name = "XrTableCell2"
		Me.XrTableCell2.StylePriority.UseFont = False
		Me.XrTableCell2.StylePriority.UseTextAlignment = False
		Me.XrTableCell2.Text = "Aantal"
		Me.XrTableCell2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
		Me.XrTableCell2.Weight = 0.48115434951746455R
		'
		'XrTableCell3
		'
		Me.XrTableCell3.Font = New DevExpress.Drawing.DXFont("Arial", 9.75!, DevExpress.Drawing.DXFontStyle.Bold)
		Me.XrTableCell3.Name = "XrTableCell3"
		Me.XrTableCell3.StylePriority.UseFont = False
		Me.XrTableCell3.StylePriority.UseTextAlignment = False
		Me.XrTableCell3.Text = "Prijs"
		Me.XrTableCell3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
		Me.XrTableCell3.Weight = 0.49126053648636925R
		'
		'lblHeader
		'
		Me.lblHeader.Font = New DevExpress.Drawing.DXFont("Arial", 14.25!, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(0, Byte))})
		Me.lblHeader.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
		Me.lblHeader.Name = "lblHeader"
		Me.lblHeader.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
		Me.lblHeader.SizeF = New System.Drawing.SizeF(627.0001!, 25.0!)
		Me.lblHeader.StylePriority.UseFont = False
		Me.lblHeader.Text = "Geboekte kosten door de kassa"
		'
		'PageFooter
		'
		Me.PageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPictureBox1, Me.XrPageInfo2, Me.XrPageInfo1})
		Me.PageFooter.HeightF = 30.0!
		Me.PageFooter.Name = "PageFooter"
		Me.PageFooter.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
		Me.PageFooter.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
		'
		'XrPictureBox1
		'
		Me.XrPictureBox1.ImageSource = New DevExpress.XtraPrinting.Drawing.ImageSource(My.Resources.Resources.garrofen_logo1, True)
		Me.XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
		Me.XrPictureBox1.Name = "XrPictureBox1"
		Me.XrPictureBox1.SizeF = New System.Drawing.SizeF(88.54166!, 30.0!)
		Me.XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.Squeeze
		'
		'XrPageInfo2
		'
		Me.XrPageInfo2.LocationFloat = New DevExpress.Utils.PointFloat(483.0!, 7.999992!)
		Me.XrPageInfo2.Name = "XrPageInfo2"
		Me.XrPageInfo2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
		Me.XrPageInfo2.SizeF = New System.Drawing.SizeF(144.0001!, 17.0!)
		Me.XrPageInfo2.StylePriority.UseTextAlignment = False
		Me.XrPageInfo2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
		Me.XrPageInfo2.TextFormatString = "Pagina {0} van {1}"
		'
		'XrPageInfo1
		'
		Me.XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(267.0!, 8.0!)
		Me.XrPageInfo1.Name = "XrPageInfo1"
		Me.XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
		Me.XrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
		Me.XrPageInfo1.SizeF = New System.Drawing.SizeF(158.0!, 17.0!)
		'
		'TopMarginBand1
		'
		Me.TopMarginBand1.Name = "TopMarginBand1"
		'
		'BottomMarginBand1
		'
		Me.BottomMarginBand1.HeightF = 86.0!
		Me.BottomMarginBand1.Name = "BottomMarginBand1"
		'
		'XrLabel3
		'
		Me.XrLabel3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Omschrijving]")})
		Me.XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(138.1645!, 0.0!)
		Me.XrLabel3.Name = "XrLabel3"
		Me.XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
		Me.XrLabel3.SizeF = New System.Drawing.SizeF(202.5431!, 24.04166!)
		'
		'XrLabel4
		'
		Me.XrLabel4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Factuurnummer]")})
		Me.XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(340.7076!, 0.0!)
		Me.XrLabel4.Name = "XrLabel4"
		Me.XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
		Me.XrLabel4.SizeF = New System.Drawing.SizeF(122.8793!, 23.0!)
		Me.XrLabel4.Text = "XrLabel4"
		'
		'XrLabel5
		'
		Me.XrLabel5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[PrijsInclusief]")})
		Me.XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(544.4443!, 0.0!)
		Me.XrLabel5.Name = "XrLabel5"
		Me.XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
		Me.XrLabel5.SizeF = New System.Drawing.SizeF(82.55579!, 23.0!)
		Me.XrLabel5.StylePriority.UseTextAlignment = False
		Me.XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
		Me.XrLabel5.TextFormatString = "{0:c}"
		'
		'DetailReport
		'
		Me.DetailReport.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail1})
		Me.DetailReport.DataMember = "ReserveringRegels"
		Me.DetailReport.DataSource = Me.BindingSource1
		Me.DetailReport.Level = 0
		Me.DetailReport.Name = "DetailReport"
		'
		'Detail1
		'
		Me.Detail1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel1, Me.XrLabel8, Me.XrLabel5, Me.XrLabel3, Me.XrLabel4})
		Me.Detail1.HeightF = 24.04167!
		Me.Detail1.Name = "Detail1"
		Me.Detail1.SortFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("ExtraKosten.Code", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
		'
		'XrLabel1
		'
		Me.XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Aantal]")})
		Me.XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(463.5869!, 0.0!)
		Me.XrLabel1.Multiline = True
		Me.XrLabel1.Name = "XrLabel1"
		Me.XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
		Me.XrLabel1.SizeF = New System.Drawing.SizeF(80.85733!, 23.0!)
		Me.XrLabel1.StylePriority.UseTextAlignment = False
		Me.XrLabel1.Text = "XrLabel1"
		Me.XrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
		'
		'XrLabel8
		'
		Me.XrLabel8.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ExtraKosten.Code]")})
		Me.XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
		Me.XrLabel8.Name = "XrLabel8"
		Me.XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
		Me.XrLabel8.SizeF = New System.Drawing.SizeF(138.1645!, 23.0!)
		Me.XrLabel8.Text = "XrLabel8"
		'
		'BindingSource1
		'
		Me.BindingSource1.DataSource = GetType(ReserveringlijstPlaceholder)
		'
		'XrLabel6
		'
		Me.XrLabel6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "sumSum([ReserveringRegels.PrijsInclusief])")})
		Me.XrLabel6.Font = New DevExpress.Drawing.DXFont("Arial", 9.75!, DevExpress.Drawing.DXFontStyle.Bold)
		Me.XrLabel6.LocationFloat = New DevExpress.Utils.PointFloat(546.0695!, 0.0!)
		Me.XrLabel6.Name = "XrLabel6"
		Me.XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
		Me.XrLabel6.SizeF = New System.Drawing.SizeF(80.9306!, 23.0!)
		Me.XrLabel6.StylePriority.UseFont = False
		Me.XrLabel6.StylePriority.UseTextAlignment = False
		XrSummary1.Running = DevExpress.XtraReports.UI.SummaryRunning.Report
		Me.XrLabel6.Summary = XrSummary1
		Me.XrLabel6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
		Me.XrLabel6.TextFormatString = "{0:c}"
		'
		'ReportFooter
		'
		Me.ReportFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel16, Me.XrLabel6})
		Me.ReportFooter.HeightF = 31.25!
		Me.ReportFooter.Name = "ReportFooter"
		'
		'XrLabel16
		'
		Me.XrLabel16.Font = New DevExpress.Drawing.DXFont("Arial", 9.75!, DevExpress.Drawing.DXFontStyle.Bold)
		Me.XrLabel16.LocationFloat = New DevExpress.Utils.PointFloat(444.4443!, 0.0!)
		Me.XrLabel16.Name = "XrLabel16"
		Me.XrLabel16.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
		Me.XrLabel16.SizeF = New System.Drawing.SizeF(100.0!, 23.0!)
		Me.XrLabel16.StylePriority.UseFont = False
		Me.XrLabel16.StylePriority.UseTextAlignment = False
		Me.XrLabel16.Text = "Totaal:"
		Me.XrLabel16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
		'
		'KostenReportKassa
		'
		Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.PageHeader, Me.PageFooter, Me.TopMarginBand1, Me.BottomMarginBand1, Me.DetailReport, Me.ReportFooter})
		Me.DataSource = Me.BindingSource1
		Me.Font = New DevExpress.Drawing.DXFont("Arial", 9.75!)
		Me.Margins = New DevExpress.Drawing.DXMargins(100.0!, 100.0!, 100.0!, 86.0!)
		Me.PageHeight = 1169
		Me.PageWidth = 827
		Me.PaperKind = System.Drawing.Printing.PaperKind.A4
		Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
		Me.Version = "21.1"
		CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

	End Sub
	Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
	Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
	Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
	Friend WithEvents XrPageInfo2 As DevExpress.XtraReports.UI.XRPageInfo
	Friend WithEvents XrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
	Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
	Friend WithEvents XrTable1 As DevExpress.XtraReports.UI.XRTable
	Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
	Friend WithEvents XrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
	Friend WithEvents XrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
	Public WithEvents lblHeader As DevExpress.XtraReports.UI.XRLabel
	Friend WithEvents TopMarginBand1 As DevExpress.XtraReports.UI.TopMarginBand
	Friend WithEvents BottomMarginBand1 As DevExpress.XtraReports.UI.BottomMarginBand
	Friend WithEvents XrPictureBox1 As DevExpress.XtraReports.UI.XRPictureBox
	Friend WithEvents XrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
	Friend WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel
	Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel
	Friend WithEvents XrLabel3 As DevExpress.XtraReports.UI.XRLabel
	Friend WithEvents DetailReport As DevExpress.XtraReports.UI.DetailReportBand
	Friend WithEvents Detail1 As DevExpress.XtraReports.UI.DetailBand
	Friend WithEvents XrLabel6 As DevExpress.XtraReports.UI.XRLabel
	Friend WithEvents ReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
	Friend WithEvents XrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
	Friend WithEvents XrLabel8 As DevExpress.XtraReports.UI.XRLabel
	Friend WithEvents XrLabel16 As DevExpress.XtraReports.UI.XRLabel
	Friend WithEvents XrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
	Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
End Class
