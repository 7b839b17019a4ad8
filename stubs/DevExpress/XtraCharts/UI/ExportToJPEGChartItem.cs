namespace DevExpress.XtraCharts.UI
{
    /// <summary>Exports the chart as JPEG.</summary>
    public class ExportToJPEGChartItem : ChartExportChartItem
    {
        public ExportToJPEGChartItem() : base(System.Drawing.Imaging.ImageFormat.Jpeg, "jpeg") { }
    }
}
