namespace DevExpress.XtraCharts.UI
{
    /// <summary>Exports the chart as PNG.</summary>
    public class ExportToPNGChartItem : ChartExportChartItem
    {
        public ExportToPNGChartItem() : base(System.Drawing.Imaging.ImageFormat.Png, "png") { }
    }
}
