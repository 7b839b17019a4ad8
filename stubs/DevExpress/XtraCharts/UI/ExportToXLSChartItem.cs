namespace DevExpress.XtraCharts.UI
{
    /// <summary>Exports the chart (written as a PNG image by this stand-in).</summary>
    public class ExportToXLSChartItem : ChartExportChartItem
    {
        public ExportToXLSChartItem() : base(System.Drawing.Imaging.ImageFormat.Png, "png") { }
    }
}
