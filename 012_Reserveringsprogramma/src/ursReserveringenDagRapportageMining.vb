' Declares the designer-managed fields of a DevExpress user control that pairs a pivot grid with a
' chart inside a split container, plus toolbars for changing, printing and exporting that chart. A
' BarManager owns every toolbar and dock surface, and a ChartBarController ties the chart toolbar
' items to a chart. A separate bar holds a layout combo box, a name text box and two save buttons.
' Three Integer-keyed dictionaries and a controller reference make up the shared non-visual state.
Imports System.ComponentModel
Imports Garrofen.Business.Services
Imports Garrofen.Data.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.ReserveringsProgramma.UI.Controls
Imports Garrofen.ReserveringsProgramma.UI.Extensions
Imports Garrofen.ReserveringsProgramma.UI.Shared
Imports DevExpress.Utils
Imports DevExpress.Utils.Extensions
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Designer
Imports DevExpress.XtraCharts.Native
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraSpreadsheet

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ursReserveringenDagRapportageMining
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents, like the other controls here, so Handles clauses can attach event
    ''' handlers to it. Reassigning the field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents PivotGridControl1 As DevExpress.XtraPivotGrid.PivotGridControl
    ''' <summary>
    ''' A BindingSource sits between bound controls and the underlying list. Setting its DataSource,
    ''' or calling ResetBindings, refreshes every consumer without rebinding each control.
    ''' </summary>
    Friend WithEvents ReserveringLijstItemBindingSource As System.Windows.Forms.BindingSource
    ''' <summary>
    ''' Each PivotGridField maps one data member to a pivot area. Holding it as a field lets code
    ''' move it between areas, or hide it, at run time.
    ''' </summary>
    Friend WithEvents fieldAccommodaties1 As DevExpress.XtraPivotGrid.PivotGridField
    ''' <summary>
    ''' The split container hosts two panels whose divider the user can drag to resize them against
    ''' each other.
    ''' </summary>
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents ChartControl1 As DevExpress.XtraCharts.ChartControl
    ''' <summary>
    ''' A StandaloneBarDockControl lets bars dock inside a container rather than on an edge of the
    ''' control, which keeps the chart toolbars next to the chart.
    ''' </summary>
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    ''' <summary>
    ''' The BarManager owns all bars and items declared below. Its four barDockControl fields are
    ''' the edge surfaces into which it docks bars.
    ''' </summary>
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    ''' <summary>
    ''' Each Create...BaseItem is paired with the GalleryDropDown declared after it. That gallery
    ''' lists the variants of that series family for the user to pick.
    ''' </summary>
    Friend WithEvents ChartTypeBar1 As DevExpress.XtraCharts.UI.ChartTypeBar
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
    ''' Print, preview and export items act on the chart the bar controller targets. The export
    ''' formats are grouped under CreateExportBaseItem1, and the image formats under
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
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    ''' <summary>
    ''' These items open the chart wizard and save or load chart templates, so a user can change
    ''' series and appearance beyond the type galleries.
    ''' </summary>
    Friend WithEvents RunWizardChartItem1 As DevExpress.XtraCharts.UI.RunWizardChartItem
    Friend WithEvents SaveAsTemplateChartItem1 As DevExpress.XtraCharts.UI.SaveAsTemplateChartItem
    Friend WithEvents LoadTemplateChartItem1 As DevExpress.XtraCharts.UI.LoadTemplateChartItem
    ''' <summary>
    ''' The ChartBarController binds the chart toolbar items to one ChartControl. Those items have
    ''' no chart to act on until its Control property is set.
    ''' </summary>
    Friend WithEvents ChartBarController1 As DevExpress.XtraCharts.UI.ChartBarController
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    ''' <summary>
    ''' A context menu with two items. Which control shows it depends on whichever control's
    ''' ContextMenuStrip refers to it.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    ''' <summary>
    ''' A BarEditItem shows the editor described by its repository item, RepositoryItemComboBox1 or
    ''' RepositoryItemTextEdit1, and exposes the entered value through EditValue rather than through
    ''' a Text property.
    ''' </summary>
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents cmbLayout As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents txtNaam As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents btnOpslaan As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnOpslaanAls As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' Further pivot fields. Like those above, their binding and area placement come from designer
    ''' settings.
    ''' </summary>
    Friend WithEvents fieldTouroperatorBtwPercentage As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldArrangement As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldHuisdieren As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldAanvraagdatumDayofWeek As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldDagNaam As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTouroperatorVrijveld1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTouroperatorVrijveld2 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTouroperatorVrijveld3 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTouroperatorVrijveld4 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTouroperatorVrijveld5 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents fieldCancellationReason As DevExpress.XtraPivotGrid.PivotGridField

    ''' <summary>
    ''' A Dim at class level is Private, so this controller is reachable only from within this
    ''' class.
    ''' </summary>
    Dim controller As AnalyseBeheerController
    ''' <summary>
    ''' Integer-keyed lookups. Add throws on a duplicate key and the indexer throws
    ''' KeyNotFoundException on a missing one, so TryGetValue suits ids that may be absent. Each
    ''' stays Nothing until it is assigned.
    ''' </summary>
    Dim _landen As Dictionary(Of Integer, Land)
    Dim _talen As Dictionary(Of Integer, Taal)
    Dim _rateplans As Dictionary(Of Integer, Rateplan)

End Class
