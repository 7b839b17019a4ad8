' Declares the designer-managed controls of a user control that sets a pivot grid beside a chart
' inside a split container, with a bar manager carrying chart toolbars for chart type, appearance,
' printing, export and templates. Each control is a Friend WithEvents field, so other parts of
' this partial class can attach handlers with Handles clauses and other code in the same assembly
' can reach the controls directly. The DesignerGenerated attribute marks the class as maintained
' by the Windows Forms designer, so hand edits to these declarations can be lost when the designer
' regenerates them. The one non-designer field holds an analysis controller for the class's own
' use.
Imports Garrofen.Business.Interfaces
Imports Garrofen.GarrofenService
Imports Garrofen.GarrofenService2
Imports Garrofen.Business.Interfaces.Diverse
Imports Garrofen.Dto
Imports Garrofen.ReserveringsProgramma.Controllers
Imports DevExpress.PivotGrid.PivotTable
Imports DevExpress.XtraPivotGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ursKostenMining
    Inherits DevExpress.XtraEditors.XtraUserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The pivot grid cross-tabulates its rows into row, column, filter and data areas, and the
    ''' PivotGridField members declared further down are the kind of column object such a grid
    ''' arranges in those areas.
    ''' </summary>
    Friend WithEvents PivotGridControl1 As DevExpress.XtraPivotGrid.PivotGridControl
    ''' <summary>
    ''' A BindingSource sits between bound controls and a data list, so replacing its DataSource
    ''' refreshes every control bound through it without rebinding each control.
    ''' </summary>
    Friend WithEvents ReserveringLijstItemBindingSource As BindingSource
    Friend WithEvents fieldAccommodaties1 As DevExpress.XtraPivotGrid.PivotGridField
    ''' <summary>
    ''' The split container holds two resizable panels, letting the user trade space between the
    ''' controls placed in each half by dragging the splitter.
    ''' </summary>
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents ChartControl1 As DevExpress.XtraCharts.ChartControl
    ''' <summary>
    ''' A standalone dock control lets bars from the bar manager dock at any spot inside the layout
    ''' rather than only along the outer edges.
    ''' </summary>
    Friend WithEvents StandaloneBarDockControl1 As DevExpress.XtraBars.StandaloneBarDockControl
    ''' <summary>
    ''' The bar manager owns every bar and bar item declared here; its four edge dock controls
    ''' declared below are the areas where its bars can dock.
    ''' </summary>
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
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
    ''' Print and export items act on whichever chart their bar is linked to, producing previews,
    ''' printouts or files in the format each item name shows.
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
    ''' The wizard and template items open the chart wizard or save and load the chart's layout as a
    ''' template file.
    ''' </summary>
    Friend WithEvents RunWizardChartItem1 As DevExpress.XtraCharts.UI.RunWizardChartItem
    Friend WithEvents SaveAsTemplateChartItem1 As DevExpress.XtraCharts.UI.SaveAsTemplateChartItem
    Friend WithEvents LoadTemplateChartItem1 As DevExpress.XtraCharts.UI.LoadTemplateChartItem
    ''' <summary>
    ''' A ChartBarController connects the items of the chart bars to a chart control, so their
    ''' commands change that chart; without it the toolbar buttons have nothing to act on.
    ''' </summary>
    Friend WithEvents ChartBarController1 As DevExpress.XtraCharts.UI.ChartBarController
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    ''' <summary>
    ''' The context menu strip holds the two tool strip menu items declared after it, and it appears
    ''' only for controls whose ContextMenuStrip property points to it.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    ''' <summary>
    ''' Each PivotGridField maps one property of the bound rows to the pivot grid, and the area it
    ''' sits in decides whether it groups rows, groups columns or is summarised as data.
    ''' </summary>
    Friend WithEvents fieldExtraKostenCode As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldExtraKostenOmschrijving1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTotaalInclusief1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTotaalExclusief1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldReserveringnummer1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldAdres1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldPostcode1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldPlaats1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldLand1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTaal1 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldTouroperatorVrijveld5 As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents fieldExtraKosten As DevExpress.XtraPivotGrid.PivotGridField
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem

    ''' <summary>
    ''' Unlike the controls, this field is Private and not WithEvents, so Handles clauses cannot
    ''' bind to its events and code outside the class cannot reach it directly.
    ''' </summary>
    Private controller As AnalyseBeheerController

End Class
