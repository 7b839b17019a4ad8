' Partial user control that hosts a pivot grid over reservation data. Its constructor builds the
' designer controls, places the pivot field list in a side panel, calls RefreshBetalingen, sets
' localized captions and icons, and fixes a default date range. Dispose releases the designer
' components and the controller.
Imports Garrofen.Dto
Imports Garrofen.Dto.Resources
Imports Garrofen.ReserveringsProgramma.Controllers
Partial Public Class ursReserveringenMining
    Inherits DevExpress.XtraEditors.XtraUserControl

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
            ' The controller is released here together with the designer components, inside the
            ' disposing branch.
            If controller IsNot Nothing Then controller.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public Sub New()

        InitializeComponent()

        ' Shows the pivot grid's field customization list inside PanelControl1 instead of a
        ' floating window.
        PivotGridControl1.FieldsCustomization(PanelControl1)

        ' Runs after InitializeComponent so the grid and bar items it may use already exist.
        RefreshBetalingen()

        BarButtonItem2.ImageOptions.SvgImage = My.Resources.svgImages.heart

        cmbLayout.Caption = ResourceStrings.Layout
        txtNaam.Caption = ResourceStrings.Name
        btnOpslaan.Caption = ResourceStrings.Save
        btnOpslaanAls.Caption = ResourceStrings.SaveAs
        btnVerwijderen.Caption = ResourceStrings.Delete
        BarCheckItem1.Caption = ResourceStrings.CalculatePaymentMethods
        ToolStripMenuItem1.Text = ResourceStrings.ExportTo2003Excel
        ToolStripMenuItem2.Text = ResourceStrings.ExportTo2007Excel
        ToolStripMenuItem1.Image = My.Resources.edit
        ToolStripMenuItem2.Image = My.Resources.edit
        btnOpslaan.ImageOptions.SvgImage = My.Resources.svgImages.floppy_disk
        btnOpslaanAls.ImageOptions.SvgImage = My.Resources.svgImages.floppy_disks
        btnVerwijderen.ImageOptions.SvgImage = My.Resources.svgImages.delete
        BarCheckItem1.ImageOptions.SvgImage = My.Resources.svgImages.credit_cards

        PivotGridControl1.OptionsData.DataProcessingEngine = DevExpress.XtraPivotGrid.PivotDataProcessingEngine.Legacy
        ' Zero removes the limit on series and points handed to a bound chart.
        PivotGridControl1.OptionsChartDataSource.MaxAllowedSeriesCount = 0
        PivotGridControl1.OptionsChartDataSource.MaxAllowedPointCountInSeries = 0

        ' The range covers the current year plus three more: run in year N, it spans 1 January N
        ' to 31 December N+3.
        BarEditItem1.EditValue = New DateTime(DateTime.Now.Year, 1, 1)
        BarEditItem2.EditValue = New DateTime(DateTime.Now.AddYears(3).Year, 12, 31)

    End Sub

End Class
