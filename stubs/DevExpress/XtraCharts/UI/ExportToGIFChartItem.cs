namespace DevExpress.XtraCharts.UI
{
    /// <summary>Exports the chart as GIF.</summary>
    public class ExportToGIFChartItem : ChartExportChartItem
    {
        public ExportToGIFChartItem() : base(System.Drawing.Imaging.ImageFormat.Gif, "gif") { }
    }
}
