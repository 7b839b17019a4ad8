' Declares the controls and state of a DevExpress user control that places a pivot grid and a
' chart in a split container. The chart has toolbars for series type, palette and appearance,
' printing, export and templates. A separate bar holds a layout combo box, a name text box,
' btnOpslaan, btnOpslaanAls and btnVerwijderen, and date editors. Every control field is Friend
' WithEvents, so methods with Handles clauses attach to whichever instance the field holds. A
' controller field and three Integer-keyed dictionaries hold state that any member of the partial
' class can share.
Imports DevExpress.Utils.Layout
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraPivotGrid
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports Garrofen.Models.Analyse
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraScheduler.Drawing
Imports DevExpress.XtraScheduler
Imports DevExpress.XtraEditors.Repository

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ursKostenDagRapportageMining
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Pivot grid whose row, column, data and filter areas are populated by the PivotGridField
    ''' members declared below.
    ''' </summary>
    Friend WithEvents PivotGridControl1 As DevExpress.XtraPivotGrid.PivotGridControl
    ''' <summary>
    ''' A BindingSource sits between a data list and bound controls, so replacing its DataSource
    ''' refreshes every control bound to it without rebinding each one.
    ''' </summary>
    Friend WithEvents ReserveringLijstItemBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents fieldAccommodaties1 As DevExpress.XtraPivotGrid.PivotGridField
    ''' <summary>
    ''' Splits the control into two resizable panels, which lets the pivot grid and the chart be
    ''' shown side by side.
    ''' </summary>
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents ChartControl1 As DevExpress.XtraCharts.ChartControl
    ''' <summary>
    ''' A standalone dock control lets the bar manager's bars sit inside a chosen container instead
    ''' of along the form's edges.
    ''' </summary>
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    ''' <summary>
    ''' The bar manager owns the bars and bar items below, and a BarEditItem edits its value through
    ''' the repository item set as its Edit property.
    ''' </summary>
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents ChartTypeBar1 As DevExpress.XtraCharts.UI.ChartTypeBar
    ''' <summary>
    ''' Each Create...BaseItem opens a GalleryDropDown, and the numbered GalleryDropDown that
    ''' follows supplies that item's choices of series or style.
    ''' </summary>
    Friend WithEvents CreateBarBaseItem1 As DevExpress.XtraCharts.UI.CreateBarBaseItem
    Friend WithEvents GalleryDropDown1 As DevExpress.XtraBars.Ribbon.GalleryDropDown
    Friend WithEvents CreateLineBaseItem1 As DevExpress.XtraCharts.UI.CreateLineBaseItem
    Friend WithEvents GalleryDropDown2 As DevExpress.XtraBars.Ribbon.GalleryDropDown
    Friend WithEvents CreatePieBaseItem1 As DevExpress.XtraCharts.UI.CreatePieBaseItem
    Friend WithEvents GalleryDropDown3 As DevExpress.XtraBars.Ribbon.GalleryDropDown
    Friend WithEvents CreateRotatedBarBaseItem1 As DevExpress.XtraCharts.UI.CreateRotatedBarBaseItem
    Friend WithEvents GalleryDropDown4 As DevExpress.XtraBars.Ribbon.GalleryDropDown
    Friend WithEvents CreateAreaBaseItem1 As DevExpress.XtraCharts.UI.CreateAreaBaseItem
    Friend WithEvents GalleryDropDown5 As DevExpress.XtraBars.Ribbon.GalleryDropDown
    Friend WithEvents CreateOtherSeriesTypesBaseItem1 As DevExpress.XtraCharts.UI.CreateOtherSeriesTypesBaseItem
    Friend WithEvents GalleryDropDown6 As DevExpress.XtraBars.Ribbon.GalleryDropDown
    Friend WithEvents ChartAppearanceBar1 As DevExpress.XtraCharts.UI.ChartAppearanceBar
    Friend WithEvents ChangePaletteGalleryBaseItem1 As DevExpress.XtraCharts.UI.ChangePaletteGalleryBaseItem
    Friend WithEvents GalleryDropDown7 As DevExpress.XtraBars.Ribbon.GalleryDropDown
    Friend WithEvents ChangeAppearanceGalleryBaseBarManagerItem1 As DevExpress.XtraCharts.UI.ChangeAppearanceGalleryBaseBarManagerItem
    Friend WithEvents GalleryDropDown8 As DevExpress.XtraBars.Ribbon.GalleryDropDown
    ''' <summary>
    ''' Groups the print preview, print and export items, and the image exports are nested under
    ''' CreateExportToImageBaseItem1.
    ''' </summary>
    Friend WithEvents ChartPrintExportBar1 As DevExpress.XtraCharts.UI.ChartPrintExportBar
    Friend WithEvents PrintPreviewChartItem1 As DevExpress.XtraCharts.UI.PrintPreviewChartItem
    Friend WithEvents PrintChartItem1 As DevExpress.XtraCharts.UI.PrintChartItem
    Friend WithEvents CreateExportBaseItem1 As DevExpress.XtraCharts.UI.CreateExportBaseItem
    Friend WithEvents ExportToPDFChartItem1 As DevExpress.XtraCharts.UI.ExportToPDFChartItem
    Friend WithEvents ExportToHTMLChartItem1 As DevExpress.XtraCharts.UI.ExportToHTMLChartItem
    Friend WithEvents ExportToMHTChartItem1 As DevExpress.XtraCharts.UI.ExportToMHTChartItem
    Friend WithEvents ExportToXLSChartItem1 As DevExpress.XtraCharts.UI.ExportToXLSChartItem
    Friend WithEvents ExportToXLSXChartItem1 As DevExpress.XtraCharts.UI.ExportToXLSXChartItem
    Friend WithEvents ExportToRTFChartItem1 As DevExpress.XtraCharts.UI.ExportToRTFChartItem
    Friend WithEvents CreateExportToImageBaseItem1 As DevExpress.XtraCharts.UI.CreateExportToImageBaseItem
    Friend WithEvents ExportToBMPChartItem1 As DevExpress.XtraCharts.UI.ExportToBMPChartItem
    Friend WithEvents ExportToGIFChartItem1 As DevExpress.XtraCharts.UI.ExportToGIFChartItem
    Friend WithEvents ExportToJPEGChartItem1 As DevExpress.XtraCharts.UI.ExportToJPEGChartItem
    Friend WithEvents ExportToPNGChartItem1 As DevExpress.XtraCharts.UI.ExportToPNGChartItem
    Friend WithEvents ExportToTIFFChartItem1 As DevExpress.XtraCharts.UI.ExportToTIFFChartItem
    ''' <summary>
    ''' These four dock controls mark the top, bottom, left and right edges where the bar manager
    ''' can dock bars.
    ''' </summary>
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    ''' <summary>
    ''' The wizard and template items act on the chart; a template saved from one chart can be
    ''' loaded into another to reuse its look.
    ''' </summary>
    Friend WithEvents RunWizardChartItem1 As DevExpress.XtraCharts.UI.RunWizardChartItem
    Friend WithEvents SaveAsTemplateChartItem1 As DevExpress.XtraCharts.UI.SaveAsTemplateChartItem
    Friend WithEvents LoadTemplateChartItem1 As DevExpress.XtraCharts.UI.LoadTemplateChartItem
    ''' <summary>
    ''' A chart bar controller links the chart toolbar items to a chart control, and the items act
    ''' on that chart.
    ''' </summary>
    Friend WithEvents ChartBarController1 As DevExpress.XtraCharts.UI.ChartBarController
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    ''' <summary>
    ''' Two ToolStripMenuItems make up this context menu, and it is separate from the DevExpress bar
    ''' items.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    ''' <summary>
    ''' Layout selector, which is edited through the combo-box repository item on the next lines.
    ''' </summary>
    Friend WithEvents cmbLayout As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents txtNaam As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents btnOpslaan As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnOpslaanAls As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnVerwijderen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' Three date bar items are declared, each with a date-edit repository item; the repository
    ''' item numbers skip 3 and do not match the bar item numbers.
    ''' </summary>
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents BarEditItem3 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemDateEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarEditItem2 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemDateEdit4 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents fieldCode1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldGroep1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldPrijsInclusief1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldPrijsExclusief1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTouroperator1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldStatusText1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldStatus1 As DevExpress.XtraPivotGrid.PivotGridField
    ''' <summary>
    ''' Four separate day field objects, so changing the area, filter or settings of one leaves the
    ''' other three unchanged.
    ''' </summary>
    Friend WithEvents fieldDag As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldDag2 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldDag1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldDag3 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldEenheidPrijs1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents PivotGridField1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents PivotGridField2 As DevExpress.XtraPivotGrid.PivotGridField
    ''' <summary>
    ''' Pivot field named for an identifier; as a WithEvents field, reassigning it moves its
    ''' Handles-based handlers to the new object.
    ''' </summary>
    Friend WithEvents fieldId As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem

    ''' <summary>
    ''' Holds the controller instance shared by the class's members; it stays Nothing until it is
    ''' assigned.
    ''' </summary>
    Private controller As AnalyseBeheerController
    ''' <summary>
    ''' These lookups are keyed by an Integer; Add throws on a duplicate key, the indexer throws on
    ''' a missing key, and TryGetValue returns False instead.
    ''' </summary>
    Private _landen As Dictionary(Of Integer, Land)
    Private _talen As Dictionary(Of Integer, Taal)
    Private _rateplans As Dictionary(Of Integer, Rateplan)

End Class
