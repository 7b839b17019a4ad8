' Declares the parts of a designer-marked partial DevExpress user control: a pivot grid with its
' fields and a BindingSource, a chart with a chart toolbar, a split container, a panel, and a
' two-item context menu. Every control field is Friend WithEvents, so methods in the partial class
' can attach handlers with Handles clauses, and assigning a new instance to a field moves those
' handlers to it. A controller field and three integer-keyed lookup dictionaries (lands,
' languages, rate plans) complete the state.
Imports Garrofen.Models
Imports Garrofen.ReserveringsProgramma.Controllers
Imports Garrofen.Data.Models
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPivotGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ursAccommodatieMining
    Inherits DevExpress.XtraEditors.XtraUserControl

    ''' <summary>
    ''' Container the designer pattern uses to group non-visual components so they are disposed
    ''' together with the control; like every field here it is Nothing until assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' PivotGridField objects only appear in a pivot grid once they belong to its Fields
    ''' collection, so declaring a field below does not by itself show it.
    ''' </summary>
    Friend WithEvents PivotGridControl1 As DevExpress.XtraPivotGrid.PivotGridControl
    ''' <summary>
    ''' Sits between the data list and the bound controls; replacing its DataSource refreshes those
    ''' controls without rebinding each one.
    ''' </summary>
    Friend WithEvents ReserveringLijstItemBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents fieldAccommodaties1 As DevExpress.XtraPivotGrid.PivotGridField
    ''' <summary>
    ''' Holds two panels.
    ''' </summary>
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents ChartControl1 As DevExpress.XtraCharts.ChartControl

    ''' <summary>
    ''' Lets bars dock inside this user control at a chosen spot instead of along the edges of the
    ''' host form.
    ''' </summary>
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    ''' <summary>
    ''' Owns the bars and bar items below; the four barDockControl fields are the edge docks it
    ''' uses.
    ''' </summary>
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    ''' <summary>
    ''' Chart-type, appearance, print/export and template items below are toolbar entries; a
    ''' Create...BaseItem field is declared together with its own GalleryDropDown.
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
    ''' Print, preview and export items, grouped by the CreateExport and CreateExportToImage base
    ''' items.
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
    Friend WithEvents RunWizardChartItem1 As DevExpress.XtraCharts.UI.RunWizardChartItem
    Friend WithEvents SaveAsTemplateChartItem1 As DevExpress.XtraCharts.UI.SaveAsTemplateChartItem
    Friend WithEvents LoadTemplateChartItem1 As DevExpress.XtraCharts.UI.LoadTemplateChartItem
    ''' <summary>
    ''' Links the chart toolbar items to a chart control; without that link they have no chart to
    ''' act on.
    ''' </summary>
    Friend WithEvents ChartBarController1 As DevExpress.XtraCharts.UI.ChartBarController
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    ''' <summary>
    ''' These type names are unqualified, and this file does not import System.Windows.Forms, so
    ''' they resolve through project-level imports.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents fieldAccommodatienaam As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldExtraKostenOmschrijving1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTotaalInclusief1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTotaalExclusief1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldReserveringnummer1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldAdres1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldPostcode1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldPlaats1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldLand1 As DevExpress.XtraPivotGrid.PivotGridField

    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' Unqualified, unlike its neighbours; it resolves through the Imports DevExpress.XtraPivotGrid
    ''' at the top.
    ''' </summary>
    Friend WithEvents fieldCancellationReason As PivotGridField

    ''' <summary>
    ''' Plain Private rather than WithEvents, so its events cannot be handled with Handles clauses.
    ''' </summary>
    Private controller As AnalyseBeheerController

    ''' <summary>
    ''' Types are fully qualified with Garrofen.Data.Models, so the names stay bound there even if
    ''' Garrofen.Models also defines them. Reading a missing key through the indexer throws
    ''' KeyNotFoundException, while TryGetValue returns False instead.
    ''' </summary>
    Private _landen As Dictionary(Of Integer, Garrofen.Data.Models.Land)
    Private _talen As Dictionary(Of Integer, Garrofen.Data.Models.Taal)
    Private _rateplans As Dictionary(Of Integer, Garrofen.Data.Models.Rateplan)

End Class
