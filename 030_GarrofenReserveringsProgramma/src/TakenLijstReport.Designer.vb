<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TakenLijstReport
    Inherits GarrofenReport

    'Report overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Report Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Report Designer
    ' It can be modified using the Report Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        XrPageBreak1 = New DevExpress.XtraReports.UI.XRPageBreak()
        XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        XrTable1 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell()
        lblHeader = New DevExpress.XtraReports.UI.XRLabel()
        TopMarginBand1 = New DevExpress.XtraReports.UI.TopMarginBand()
        BottomMarginBand1 = New DevExpress.XtraReports.UI.BottomMarginBand()
        XrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        XrPageInfo2 = New DevExpress.XtraReports.UI.XRPageInfo()
        XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        PageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        BindingSource1 = New BindingSource(components)
        CType(XrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        ' 
        ' Detail
        ' 
        Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPageBreak1, XrLabel4, XrLabel1, XrLabel3})
        Detail.HeightF = 19.87499F
        Detail.Name = "Detail"
        Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        Detail.SortFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("Accommodatie", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrPageBreak1
        ' 
        XrPageBreak1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([Parameters.PerPagina] = True, True, ?)")})
        XrPageBreak1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrPageBreak1.Name = "XrPageBreak1"
        XrPageBreak1.Visible = False
        ' 
        ' XrLabel4
        ' 
        XrLabel4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Uitvoerdatum]")})
        XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(511.375F, 2.000014F)
        XrLabel4.Name = "XrLabel4"
        XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel4.SizeF = New SizeF(115.625F, 15F)
        XrLabel4.StylePriority.UseTextAlignment = False
        XrLabel4.Text = "XrLabel4"
        XrLabel4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        XrLabel4.TextFormatString = "{0:dd-MM-yyyy}"
        ' 
        ' XrLabel1
        ' 
        XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Taak]")})
        XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel1.Name = "XrLabel1"
        XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel1.SizeF = New SizeF(183F, 15F)
        XrLabel1.Text = "XrLabel1"
        ' 
        ' XrLabel3
        ' 
        XrLabel3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DoelObject]")})
        XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(183F, 0F)
        XrLabel3.Name = "XrLabel3"
        XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel3.SizeF = New SizeF(300F, 15F)
        XrLabel3.StylePriority.UseTextAlignment = False
        XrLabel3.Text = "XrLabel3"
        XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        XrLabel3.TextFormatString = "{0:dd-MM-yyyy}"
        ' 
        ' PageHeader
        ' 
        PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrTable1, lblHeader})
        PageHeader.HeightF = 60F
        PageHeader.Name = "PageHeader"
        PageHeader.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        PageHeader.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrTable1
        ' 
        XrTable1.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F)
        XrTable1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 41.99998F)
        XrTable1.Name = "XrTable1"
        XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow1})
        XrTable1.SizeF = New SizeF(627F, 17F)
        XrTable1.StylePriority.UseFont = False
        ' 
        ' XrTableRow1
        ' 
        XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell2, XrTableCell1, XrTableCell3})
        XrTableRow1.Name = "XrTableRow1"
        XrTableRow1.Weight = 1R
        ' 
        ' XrTableCell2
        ' 
        XrTableCell2.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell2.Name = "XrTableCell2"
        XrTableCell2.StylePriority.UseFont = False
        XrTableCell2.Text = "Taak"
        XrTableCell2.Weight = 0.7631860799738699R
        ' 
        ' XrTableCell1
        ' 
        XrTableCell1.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell1.Name = "XrTableCell1"
        XrTableCell1.StylePriority.UseFont = False
        XrTableCell1.StylePriority.UseTextAlignment = False
        XrTableCell1.Text = "Doel"
        XrTableCell1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        XrTableCell1.Weight = 1.251124423567251R
        ' 
        ' XrTableCell3
        ' 
        XrTableCell3.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell3.Name = "XrTableCell3"
        XrTableCell3.StylePriority.UseFont = False
        XrTableCell3.StylePriority.UseTextAlignment = False
        XrTableCell3.Text = "Uitvoerdatum"
        XrTableCell3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        XrTableCell3.Weight = 0.6005396041030383R
        ' 
        ' lblHeader
        ' 
        lblHeader.Font = New DevExpress.Drawing.DXFont("Arial", 14.25F, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(0))})
        lblHeader.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        lblHeader.Multiline = True
        lblHeader.Name = "lblHeader"
        lblHeader.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        lblHeader.SizeF = New SizeF(627F, 25F)
        lblHeader.StylePriority.UseFont = False
        lblHeader.Text = "Takenlijst"
        ' 
        ' TopMarginBand1
        ' 
        TopMarginBand1.Name = "TopMarginBand1"
        ' 
        ' BottomMarginBand1
        ' 
        BottomMarginBand1.Name = "BottomMarginBand1"
        ' 
        ' XrPageInfo1
        ' 
        XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(267F, 8F)
        XrPageInfo1.Name = "XrPageInfo1"
        XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        XrPageInfo1.SizeF = New SizeF(158F, 17F)
        ' 
        ' XrPageInfo2
        ' 
        XrPageInfo2.LocationFloat = New DevExpress.Utils.PointFloat(483F, 7.999992F)
        XrPageInfo2.Name = "XrPageInfo2"
        XrPageInfo2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrPageInfo2.SizeF = New SizeF(144F, 17F)
        XrPageInfo2.StylePriority.UseTextAlignment = False
        XrPageInfo2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        XrPageInfo2.TextFormatString = "Pagina {0} van {1}"
        ' 
        ' XrPictureBox1
        ' 
        XrPictureBox1.ImageSource = New DevExpress.XtraPrinting.Drawing.ImageSource(My.Resources.Resources.garrofen_logo1, True)
        XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrPictureBox1.Name = "XrPictureBox1"
        XrPictureBox1.SizeF = New SizeF(88.54166F, 30F)
        XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.Squeeze
        ' 
        ' PageFooter
        ' 
        PageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPictureBox1, XrPageInfo2, XrPageInfo1})
        PageFooter.HeightF = 30F
        PageFooter.Name = "PageFooter"
        PageFooter.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        PageFooter.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' BindingSource1
        ' 
        BindingSource1.DataSource = GetType(Garrofen.Business.Interfaces.Models.Reports.TaakPlaceholder)
        ' 
        ' TakenLijstReport
        ' 
        Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail, PageHeader, PageFooter, TopMarginBand1, BottomMarginBand1})
        ComponentStorage.AddRange(New System.ComponentModel.IComponent() {BindingSource1})
        DataSource = BindingSource1
        Font = New DevExpress.Drawing.DXFont("Arial", 9.75F)
        PageHeight = 1169
        PageWidth = 827
        PaperKind = System.Drawing.Printing.PaperKind.A4
        ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Version = "21.1"
        CType(XrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents BindingSource1 As BindingSource
    Friend WithEvents XrTable1 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Public WithEvents lblHeader As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TopMarginBand1 As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMarginBand1 As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPageBreak1 As DevExpress.XtraReports.UI.XRPageBreak
    Friend WithEvents XrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents XrPageInfo2 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents XrPictureBox1 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand

End Class
